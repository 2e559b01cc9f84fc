Partial Public Class DnsQuery

    ''' <summary>
    ''' Reads two big-endian bytes at Index: 1,44 gives 300. With On Error Resume Next, an index
    ''' past the end leaves intReturn at 0, so reads beyond the reply return 0 instead of failing.
    ''' </summary>
    Private Function ToInt(ByVal byteValue() As Byte, Optional ByVal Index As Int32 = 0) As Int32
        On Error Resume Next
        Dim intReturn As Int32
        intReturn = (CInt(byteValue(Index)) * 256) + CInt(byteValue(Index + 1))
        Return intReturn
    End Function

    ''' <summary>
    ''' Decodes a possibly compressed name starting at intLoc and leaves intLoc just after it. Each
    ''' label is appended with a leading dot, so 3,'w','w','w',0 yields ".www", which is why the
    ''' answer classes drop the first character.
    ''' </summary>
    Private Function getName(ByRef intLoc As Int32) As String
        On Error Resume Next
        Dim intC As Int32
        Dim strName As String
        Dim intStart As Int32 = intLoc
        Do
            ' A byte of 192 or more starts a two-byte pointer whose low six bits and the next byte
            ' form an offset: 192,12 gives offset 12, where the question name starts.
            If byteData(intLoc) >= 192 Then
                intC = (byteData(intLoc) And 63) * 256 + byteData(intLoc + 1)
                'Compression pointers refer to a name that appears earlier in the message
                If intC < intStart Then
                    strName = strName + getName(intC)
                End If
                ' A pointer always ends the name, so only its two bytes are consumed at this
                ' level.
                intLoc = intLoc + 2
                Exit Do
            ElseIf byteData(intLoc) = 0 Then
                intLoc = intLoc + 1
                Exit Do
            Else
                strName = strName & "." & System.Text.Encoding.ASCII.GetString(byteData, intLoc + 1, byteData(intLoc))
                intLoc = intLoc + byteData(intLoc) + 1
            End If
        Loop
        Return strName
    End Function

End Class
