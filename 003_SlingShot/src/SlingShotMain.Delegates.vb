' Declares the form's delegate signatures: four public handlers share the standard
' sender-and-EventArgs shape, and one private delegate carries two integers.
Partial Public Class SlingShotMain
    Inherits System.Windows.Forms.Form

    Public Delegate Sub AssistChangedEventHandler(ByVal sender As Object, ByVal e As EventArgs)

    Public Delegate Sub PutOutChangedEventHandler(ByVal sender As Object, ByVal e As EventArgs)

    ''' <summary>
    ''' Because it is Private, only code inside this form class can declare or construct instances
    ''' of this delegate type.
    ''' </summary>
    Private Delegate Sub SetLabelTextDelegate(ByVal tMode As Integer, ByVal tTk As Integer)

    Public Delegate Sub fcPosChangedEventHandler(ByVal sender As Object, ByVal e As EventArgs)

    Public Delegate Sub hitChangedEventHandler(ByVal sender As Object, ByVal e As EventArgs)

End Class
