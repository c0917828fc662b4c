' Stand-ins for the GdPicture12 SDK's types that alteTor names (commercial SDK, not served).
Public Enum GdPictureStatus
    OK
    GenericError
End Enum

Public Enum PdfConformance
    PDF
    PDF_A_1a
    PDF_A_1b
    PDF_A_2a
    PDF_A_2b
    PDF_A_2u
    PDF_A_3a
    PDF_A_3b
    PDF_A_3u
End Enum

Public Enum PdfEncryption
    PdfEncryption128BitAES
End Enum

Public Enum TextAlignment
    TextAlignmentNear
End Enum

Public Enum PdfMeasurementUnit
    PdfMeasurementUnitPoint
End Enum

Public Enum ViewerMouseWheelMode
    MouseWheelModeZoom
End Enum

' The SDK's own key registration: it takes any key and checks nothing.
Public Class LicenseManager
    Public Sub RegisterKEY(Key As String)
    End Sub
End Class

Public Class GdViewer
    Inherits UserControl
    Public Property MouseWheelMode As ViewerMouseWheelMode
    Public Property ContinuousViewMode As Boolean
End Class

' The converter and imaging stand-ins hold nothing to release.
Public Class PDFConverter
    Implements IDisposable
    Public Sub Dispose() Implements IDisposable.Dispose
    End Sub
End Class

Public Class PDFAddOns
End Class

Public Class GdPictureImaging
    Implements IDisposable
    Public Sub Dispose() Implements IDisposable.Dispose
    End Sub
End Class
