''' <summary>
''' Value records passed between validators, converters and the licence check; Session.Convert sums
''' the ConvertResult counts.
''' </summary>
Friend Structure ValidateResult
    Dim IsValid As Boolean
    Dim MessageID As Integer
    ''' <summary>
    ''' Parameters that fill the message picked by MessageID.
    ''' </summary>
    Dim MsgParams() As String
    Dim LogicObject As Object
    Dim InvalidFieldName As String
End Structure

Friend Structure ConvertResult
    Dim FilesRead As Integer
    Dim FilesMapped As Integer
    Dim FilesWithWarning As Integer
End Structure

Friend Structure GetLicenceResult
    Dim LicenceIsValid As Boolean
    Dim TriedLicenceFileName As String
    Dim MessageToShow As String
    Dim MessageID As Integer
End Structure
