''' <summary>
''' [%#式] と left/right/mid の数値引数の計算。四則演算・括弧・小数は DataTable.Compute に任せる。
''' </summary>
Public Class mcCalc
    Public Function evaluate(ByVal expr As String) As Double
        Try
            Return CDbl(New DataTable().Compute(expr, ""))
        Catch ex As Exception
            ' 計算式でないものは他の文法違反と同じく表示し、実行を中断する(0 を返す)。
            文法違反()
            Return 0
        End Try
    End Function
End Class
