''' <summary>
''' Checks that Stat00.MovAve averages only rows 96 to 105 of each column, since the 1000000 filler
''' in every other row would change any wider average.
''' </summary>
Public Class Stat00Tests
    <Fact>
    Public Sub MovAveAveragesOnlyTheLastMaRowsOfEachColumn()
        Dim dA(200, 7) As Long
        For i As Integer = 0 To 200
            For j As Integer = 0 To 7
                dA(i, j) = If(i >= 96 AndAlso i <= 105, i * (j + 1), 1000000)
            Next
        Next

        Dim avg() As Double = Stat00.MovAve(dA, 7, 10, 105)

        For j As Integer = 0 To 6
            Assert.Equal(100.5 * (j + 1), avg(j))
        Next
    End Sub
End Class
