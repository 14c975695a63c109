' Stand-in for the outside CustomButton control library (not available): a plain Button whose
' CtmEnabled property drives Enabled, the only member SlingShot's code adds to Button.
Namespace Global.CustomButton

    Public Class CustomButton
        Inherits System.Windows.Forms.Button

        Public Property CtmEnabled As Boolean
            Get
                Return Enabled
            End Get
            Set(ByVal value As Boolean)
                Enabled = value
            End Set
        End Property
    End Class

End Namespace
