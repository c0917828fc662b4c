''' <summary>
''' Version texts to System.Version and back; leading zeros drop out, so "18.01.001" gives "18.1.1".
''' </summary>
Public Class Versioning

    Public Shared Function ConvertStringToVersion(Value As String) As Version
        Return New Version(Value.Trim)
    End Function

    Public Shared Function ConvertVersionToString(Value As Version) As String
        Return Value.ToString
    End Function

End Class
