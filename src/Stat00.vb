''' <summary>
''' Computes, for each of the first colN columns, the mean of the MA rows ending at rowN.
''' </summary>
Module Stat00
    Function MovAve(ByRef dA(,) As Long, colN As Integer, MA As Integer, rowN As Integer) As Double()
        Dim i As Integer
        Dim j As Integer
        Dim ds As Long
        Dim avg(colN + 1) As Double

        For j = 0 To colN - 1
            ds = 0
            ' Needs rowN of at least MA - 1; MA 10 with rowN 10 sums rows 1 to 10.
            For i = rowN - MA + 1 To rowN
                ds += dA(i, j)
            Next
            avg(j) = ds / MA
        Next
        Return avg

    End Function
End Module
