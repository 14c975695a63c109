Imports System.Reflection

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

Public Class PrivateMethod

    Friend Shared Function Invoke(form As OrderMain, name As String, ParamArray args() As Object) As Object
        Return GetType(OrderMain).GetMethod(name, BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(form, args)
    End Function

End Class
