Option Strict On
Option Explicit On

Namespace My.Resources

    ''' <summary>
    ''' Stark typisierte Ressourcenklasse für die Ressourcen des Projekts (Resources.resx).
    ''' </summary>
    <Global.Microsoft.VisualBasic.HideModuleName()>
    Friend Module Resources

        Private resourceMan As Global.System.Resources.ResourceManager

        Friend ReadOnly Property ResourceManager() As Global.System.Resources.ResourceManager
            Get
                If Object.ReferenceEquals(resourceMan, Nothing) Then
                    resourceMan = New Global.System.Resources.ResourceManager("Ixnovia.Application.fenveRix.Resources", GetType(Resources).Assembly)
                End If
                Return resourceMan
            End Get
        End Property

        Friend ReadOnly Property Anderungen() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Anderungen"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Beenden_6() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Beenden_6"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property errAmountsImportExportWrong1() As String
            Get
                Return ResourceManager.GetString("errAmountsImportExportWrong1")
            End Get
        End Property

        Friend ReadOnly Property errAmountsImportExportWrong2() As String
            Get
                Return ResourceManager.GetString("errAmountsImportExportWrong2")
            End Get
        End Property

        Friend ReadOnly Property errCannotEnterAdditionalInfoToVoucher2() As String
            Get
                Return ResourceManager.GetString("errCannotEnterAdditionalInfoToVoucher2")
            End Get
        End Property

        Friend ReadOnly Property errCannotTrimZeroForImpersonalAccount() As String
            Get
                Return ResourceManager.GetString("errCannotTrimZeroForImpersonalAccount")
            End Get
        End Property

        Friend ReadOnly Property errCannotTrimZeroForPersonalAccount() As String
            Get
                Return ResourceManager.GetString("errCannotTrimZeroForPersonalAccount")
            End Get
        End Property

        Friend ReadOnly Property errDateNotValid() As String
            Get
                Return ResourceManager.GetString("errDateNotValid")
            End Get
        End Property

        Friend ReadOnly Property errDateNotWithinFiscalYear() As String
            Get
                Return ResourceManager.GetString("errDateNotWithinFiscalYear")
            End Get
        End Property

        Friend ReadOnly Property errDatevFileNotFound() As String
            Get
                Return ResourceManager.GetString("errDatevFileNotFound")
            End Get
        End Property

        Friend ReadOnly Property errErrorReadingKneFile() As String
            Get
                Return ResourceManager.GetString("errErrorReadingKneFile")
            End Get
        End Property

        Friend ReadOnly Property errErrorReadingObeFile() As String
            Get
                Return ResourceManager.GetString("errErrorReadingObeFile")
            End Get
        End Property

        Friend ReadOnly Property errFieldValueInvalid() As String
            Get
                Return ResourceManager.GetString("errFieldValueInvalid")
            End Get
        End Property

        Friend ReadOnly Property errImpersonalAccountMappingInvalid() As String
            Get
                Return ResourceManager.GetString("errImpersonalAccountMappingInvalid")
            End Get
        End Property

        Friend ReadOnly Property errInvalidFileType() As String
            Get
                Return ResourceManager.GetString("errInvalidFileType")
            End Get
        End Property

        Friend ReadOnly Property errInvalidValue() As String
            Get
                Return ResourceManager.GetString("errInvalidValue")
            End Get
        End Property

        Friend ReadOnly Property errMandateFieldsDontMatchInputfile() As String
            Get
                Return ResourceManager.GetString("errMandateFieldsDontMatchInputfile")
            End Get
        End Property

        Friend ReadOnly Property errNewImpersonalAccountLengthSmallerThanOlder() As String
            Get
                Return ResourceManager.GetString("errNewImpersonalAccountLengthSmallerThanOlder")
            End Get
        End Property

        Friend ReadOnly Property errNoDatevFilesInFolder() As String
            Get
                Return ResourceManager.GetString("errNoDatevFilesInFolder")
            End Get
        End Property

        Friend ReadOnly Property errNoMappingForColumn() As String
            Get
                Return ResourceManager.GetString("errNoMappingForColumn")
            End Get
        End Property

        Friend ReadOnly Property errPersonalAccountAutoMappingInvalid() As String
            Get
                Return ResourceManager.GetString("errPersonalAccountAutoMappingInvalid")
            End Get
        End Property

        Friend ReadOnly Property errPersonalAccountMappingInvalid() As String
            Get
                Return ResourceManager.GetString("errPersonalAccountMappingInvalid")
            End Get
        End Property

        Friend ReadOnly Property errProcessedFileError() As String
            Get
                Return ResourceManager.GetString("errProcessedFileError")
            End Get
        End Property

        Friend ReadOnly Property errUnknownAdditionalInfo() As String
            Get
                Return ResourceManager.GetString("errUnknownAdditionalInfo")
            End Get
        End Property

        Friend ReadOnly Property Fernwartung() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Fernwartung"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Hilfe() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Hilfe"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Info() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Info"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property infoAllowedAdditionalInfo() As String
            Get
                Return ResourceManager.GetString("infoAllowedAdditionalInfo")
            End Get
        End Property

        Friend ReadOnly Property infoAmountsImportExport1() As String
            Get
                Return ResourceManager.GetString("infoAmountsImportExport1")
            End Get
        End Property

        Friend ReadOnly Property infoAmountsImportExport2() As String
            Get
                Return ResourceManager.GetString("infoAmountsImportExport2")
            End Get
        End Property

        Friend ReadOnly Property infoCompressionCorrectionColumns() As String
            Get
                Return ResourceManager.GetString("infoCompressionCorrectionColumns")
            End Get
        End Property

        Friend ReadOnly Property infoMasterDataKey() As String
            Get
                Return ResourceManager.GetString("infoMasterDataKey")
            End Get
        End Property

        Friend ReadOnly Property infoProcessedFileOK() As String
            Get
                Return ResourceManager.GetString("infoProcessedFileOK")
            End Get
        End Property

        Friend ReadOnly Property infoProcessedFileWarning() As String
            Get
                Return ResourceManager.GetString("infoProcessedFileWarning")
            End Get
        End Property

        Friend ReadOnly Property infoProcessedManagementFile() As String
            Get
                Return ResourceManager.GetString("infoProcessedManagementFile")
            End Get
        End Property

        Friend ReadOnly Property infoProcessedTotal() As String
            Get
                Return ResourceManager.GetString("infoProcessedTotal")
            End Get
        End Property

        Friend ReadOnly Property Konvertieren_transparent() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Konvertieren_transparent"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Kopieren() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Kopieren"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Lizenzdatei() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Lizenzdatei"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Loeschen_ixnovia() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Loeschen_ixnovia"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Neu() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Neu"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Speichern() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Speichern"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Verzeichnis2() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Verzeichnis2"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property warningFieldValueShortened() As String
            Get
                Return ResourceManager.GetString("warningFieldValueShortened")
            End Get
        End Property

        Friend ReadOnly Property warningMandateSumWrong() As String
            Get
                Return ResourceManager.GetString("warningMandateSumWrong")
            End Get
        End Property

        Friend ReadOnly Property warningProcessedUnknownFile() As String
            Get
                Return ResourceManager.GetString("warningProcessedUnknownFile")
            End Get
        End Property

        Friend ReadOnly Property warningRecordTransferedWithEmptyField() As String
            Get
                Return ResourceManager.GetString("warningRecordTransferedWithEmptyField")
            End Get
        End Property

        Friend ReadOnly Property warningRecordTransferedWithoutField() As String
            Get
                Return ResourceManager.GetString("warningRecordTransferedWithoutField")
            End Get
        End Property

        Friend ReadOnly Property warningUsedFormattedUstId() As String
            Get
                Return ResourceManager.GetString("warningUsedFormattedUstId")
            End Get
        End Property
    End Module
End Namespace
