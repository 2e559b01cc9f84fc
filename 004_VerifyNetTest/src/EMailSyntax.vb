Imports System.Text.RegularExpressions

Public Module EMailSyntax

    ''' <summary>
    ''' Checks the syntax of local-part@domain: a local part of dot-separated atoms, and a domain of
    ''' two or more labels made of letters, digits and inner hyphens. When the check fails,
    ''' sErrorText tells why.
    ''' </summary>
    Public Function IsEMailAddress(ByVal sAddress As String, ByRef sErrorText As String) As Boolean
        Dim iAt As Integer = InStrRev(sAddress, "@")
        If iAt < 2 Then
            sErrorText = "The address has no local part before '@'."
            Return False
        End If
        If Not Regex.IsMatch(Left(sAddress, iAt - 1), "^[A-Za-z0-9!#$%&'*+/=?^_`{|}~-]+(\.[A-Za-z0-9!#$%&'*+/=?^_`{|}~-]+)*$") Then
            sErrorText = "The local part holds a character or a dot that an address may not hold."
            Return False
        End If
        Dim sDomain As String = Mid(sAddress, iAt + 1)
        If InStr(sDomain, ".") = 0 Then
            sErrorText = "The domain has no dot."
            Return False
        End If
        For Each sLabel As String In sDomain.Split("."c)
            If sLabel = "" Then
                sErrorText = "The domain has an empty label."
                Return False
            End If
            If Not Regex.IsMatch(sLabel, "^[A-Za-z0-9]([A-Za-z0-9-]*[A-Za-z0-9])?$") Then
                sErrorText = "The domain label '" & sLabel & "' holds a character that no domain name holds."
                Return False
            End If
        Next
        Return True
    End Function

End Module
