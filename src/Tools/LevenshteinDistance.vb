Namespace Tools
''' <summary>
''' The edit distance of two strings: the fewest single-character insertions, deletions and
''' substitutions that turn one into the other.
''' </summary>
Public Class LevenshteinDistance
    Public Shared Function Compute(ByVal s As String, ByVal t As String) As Integer
        s = If(s, "")
        t = If(t, "")
        Dim d(s.Length, t.Length) As Integer
        For i As Integer = 0 To s.Length
            d(i, 0) = i
        Next
        For j As Integer = 0 To t.Length
            d(0, j) = j
        Next
        For i As Integer = 1 To s.Length
            For j As Integer = 1 To t.Length
                Dim cost As Integer = If(s(i - 1) = t(j - 1), 0, 1)
                d(i, j) = Math.Min(Math.Min(d(i - 1, j) + 1, d(i, j - 1) + 1), d(i - 1, j - 1) + cost)
            Next
        Next
        Return d(s.Length, t.Length)
    End Function
End Class
End Namespace
