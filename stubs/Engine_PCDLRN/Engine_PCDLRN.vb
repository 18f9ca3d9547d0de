' Stand-in for the maker's licence library "Engine_PCDLRN", which can't be had here (see
' README.md). Its licence check always refuses: there is no licence and no key for this stand-in.
' It holds only the members that BelveTia calls.
Imports System.Drawing
Imports System.IO
Imports System.Windows.Forms

Namespace Engine_PCDLRN

    Public Class License

        ''' <summary>
        ''' What a licence holds; Valid is True only for a licence that was read and checked.
        ''' </summary>
        Public Class LicenseInfos
            Public Valid As Boolean
            ''' <summary>The measuring program's automation object, for a valid licence.</summary>
            Public PCDLRNObject As Object
            Public DongleID, CustomerName, Plant, ExpiryDate, OrderNumber, Version As String
            Public Volume, Type As Integer
        End Class

        Public Class WindowPosition
            Public Top, Left As Integer
        End Class

        ''' <summary>
        ''' The texts of the licence dialogs in the chosen language.
        ''' </summary>
        Public Class LicenseLanguageStrings
            Public Lizenz1, Lizenz2, Lizenz3 As String
            Public LicenseRequest1, LicenseRequest2, LicenseRequest3, LicenseRequest4, LicenseRequest5, LicenseRequest6, LicenseRequest7, LicenseRequest8, LicenseRequest9, LicenseRequest10, LicenseRequest11, LicenseRequest12, LicenseRequest13, LicenseRequest14, LicenseRequest15, LicenseRequest16, LicenseRequest17 As String
            Public AdditionalOptions As List(Of String)
            Public InfoUeber0, InfoUeber1, InfoUeber2, InfoUeber3, InfoUeber4, InfoUeber5, InfoUeber6, InfoUeber7, InfoUeber8, InfoUeber9, InfoUeber10, InfoUeber11, InfoUeber12, InfoUeber13, InfoUeber14, InfoUeber15, InfoUeber16, InfoUeber17, InfoUeber18, InfoUeber19, InfoUeber20, InfoUeber21, InfoUeber22, InfoUeber23, InfoUeber24, InfoUeber25, InfoUeber26, InfoUeber27, InfoUeber28, InfoUeber29, InfoUeber30 As String
            Public InfoUeberIsBETAVersion As Boolean
            Public InfoUeberUsedCPU As String
        End Class

        ''' <summary>
        ''' What the program tells the licence library about itself: files, code key, version, texts
        ''' and layout.
        ''' </summary>
        Public Class MSGBoxComments_ApplicationInformations
            Public LicenseOrLicenseRequestFile, ApplicationPath, FolderAlleUserSettings As String
            Public CodeKeyForReadLicenseOrLicenseRequest, SoftwareCodeKey, ApplicationMajorVersion As Integer
            Public CommentApplicationMajorVersionIsHigherThanInLicense, CommentExpiryDateExceeded, CommentExpiryDateWillBeExceeded1, CommentExpiryDateIsExceeded, CommentExpiryDateWillBeExceeded2 As String
            Public CommentFalsePortlockID, CommentFalseSoftwareCodeKey, CommentTitle, CommentItIsNotALicenseFile, MSGBOXInfoPCDMISHasToBeStarted As String
            Public Window As New WindowPosition
            Public LanguageStrings As New LicenseLanguageStrings
            Public LayoutOptionLight As Boolean
            Public PictureLogo, PictureAdditional As Image
            Public LogoImageLayout, AdditionalImageLayout As ImageLayout
            Public MainForm As Form
        End Class

        ''' <summary>
        ''' Always refuses: the returned licence is not valid.
        ''' </summary>
        Public Function ReadLicenseOrLicenseRequestFile(Informations As MSGBoxComments_ApplicationInformations) As LicenseInfos
            Console.Error.WriteLine(Informations.CommentTitle & ": no valid licence (the licence stand-in always refuses).")
            Return New LicenseInfos
        End Function

        ''' <summary>
        ''' Writes a plain licence request file (product, code key, version, machine) into the
        ''' settings folder.
        ''' </summary>
        Public Function WriteLicenseRequestFile(Informations As MSGBoxComments_ApplicationInformations) As Boolean
            Dim FileName As String = (Informations.FolderAlleUserSettings & Path.GetFileNameWithoutExtension(Informations.LicenseOrLicenseRequestFile) & "_request.txt").Replace("\"c, Path.DirectorySeparatorChar)
            File.WriteAllLines(FileName, New String() {
                "Licence request",
                "Product=" & Informations.CommentTitle,
                "SoftwareCodeKey=" & Informations.SoftwareCodeKey,
                "Version=" & Informations.ApplicationMajorVersion,
                "Machine=" & Environment.MachineName,
                "User=" & Environment.UserName,
                "Date=" & Date.Now.ToString("yyyy-MM-dd HH:mm:ss")})
            Return True
        End Function

        ''' <summary>
        ''' Shows in a message box what licence the product has: none, with this stand-in.
        ''' </summary>
        Public Function ShowLicenseInformations(Informations As MSGBoxComments_ApplicationInformations) As Boolean
            Dim Licence As LicenseInfos = ReadLicenseOrLicenseRequestFile(Informations)
            MessageBox.Show(Informations.CommentTitle & Environment.NewLine &
                            "SoftwareCodeKey " & Informations.SoftwareCodeKey & ", Version " & Informations.ApplicationMajorVersion & Environment.NewLine &
                            If(Licence.Valid, Licence.CustomerName, "No valid licence"), Informations.CommentTitle)
            Return Licence.Valid
        End Function

    End Class

End Namespace
