Public Class mcCalc
    Public Function evaluate(ByVal expr As String) As Double
        Return 0
    End Function
End Class
