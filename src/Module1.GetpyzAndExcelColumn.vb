Partial Module Module1
    Function Getpyz(ByVal py) As Long
        Dim num As Long
        Dim letter() As String
        Dim pyz() As String
        Dim i As Integer
        i = 0
        letter = "a,b,c,d,e,f,g,h,i,j,k,l,m,n,o,p,q,r,s,t,u,v,w,x,y,z,!,@,#,$,%".Split(",")
        pyz = "53,54,55,56,57,58,59,60,61,62,63,64,65,66,67,68,69,70,71,72,73,74,75,76,77,78,79,80,81,82,83".Split(",")
        num = 0
        For j = 1 To Len(py)
            For m = 0 To letter.Length - 1
                If Mid(py, j, 1) = letter(m) Then
                    i = pyz(m)
                End If
            Next
            ' A character not in letter adds the last matched score again, or 0 before any match.
            num = num + i
        Next
        Getpyz = num

    End Function
    Public Function GetExcelC(ByVal num As Integer) As String
        Dim n1, n2 As Integer
        Dim s1, s2 As String
        ' num counts from 1 (column A). n1 picks the leading letter and n2 the trailing one, so 30
        ' gives 1 and 4, returning "AD", and 26 gives 0 and 0, returning "Z".
        n1 = Int((num - 1) / 26)
        n2 = num Mod 26
        s1 = ""
        s2 = ""
        If n1 = 0 Then
            s1 = ""
        Else
            s1 = Chr(n1 + 64)
        End If
        If n2 = 0 Then
            s2 = "Z"
        Else
            s2 = Chr(n2 + 64)
        End If
        Return s1 + s2
    End Function
End Module
