'------------------------------------------------------------------------------
' Strongly typed access to the project's resources (My/Resources.resx).
' The art is missing: every image is the blank placeholder Resources\blank.png,
' the icon the blank placeholder Resources\blank.ico.
'------------------------------------------------------------------------------

Option Strict On
Option Explicit On

Namespace My.Resources

    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Resources.Tools.StronglyTypedResourceBuilder", "16.0.0.0"), _
     Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
     Global.System.Runtime.CompilerServices.CompilerGeneratedAttribute(), _
     Global.Microsoft.VisualBasic.HideModuleNameAttribute()> _
    Friend Module Resources

        Private resourceMan As Global.System.Resources.ResourceManager

        Private resourceCulture As Global.System.Globalization.CultureInfo

        <Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)> _
        Friend ReadOnly Property ResourceManager() As Global.System.Resources.ResourceManager
            Get
                If Object.ReferenceEquals(resourceMan, Nothing) Then
                    Dim temp As Global.System.Resources.ResourceManager = New Global.System.Resources.ResourceManager("LormeRex.Resources", GetType(Resources).Assembly)
                    resourceMan = temp
                End If
                Return resourceMan
            End Get
        End Property

        <Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)> _
        Friend Property Culture() As Global.System.Globalization.CultureInfo
            Get
                Return resourceCulture
            End Get
            Set(ByVal value As Global.System.Globalization.CultureInfo)
                resourceCulture = value
            End Set
        End Property

        Friend ReadOnly Property Background_600_275() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Background_600_275", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Background_850_580() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Background_850_580", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property FSVPBIcon() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("FSVPBIcon", resourceCulture)
                Return CType(obj, System.Drawing.Icon)
            End Get
        End Property

        Friend ReadOnly Property RENBEDOR_Logo_Header() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("RENBEDOR_Logo_Header", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property butAlarm() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("butAlarm", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property ico_Filtering16() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("ico_Filtering16", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property picArchive16() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("picArchive16", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property picArchive32() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("picArchive32", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property picArchiveChange16() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("picArchiveChange16", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property picArchiveChange32() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("picArchiveChange32", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property picArchiveDuo16() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("picArchiveDuo16", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property picArchiveDuo32() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("picArchiveDuo32", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property picArchiveOpen16() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("picArchiveOpen16", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property picArchiveOpen32() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("picArchiveOpen32", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property picArchiveUpdate16() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("picArchiveUpdate16", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property picArchiveUpdate32() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("picArchiveUpdate32", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property picArchiveZ16() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("picArchiveZ16", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property picArchiveZ32() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("picArchiveZ32", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property picArchiveZusDelete16() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("picArchiveZusDelete16", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property picArchiveZusDelete32() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("picArchiveZusDelete32", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property picArchiveZusEdit16() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("picArchiveZusEdit16", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property picArchiveZusEdit32() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("picArchiveZusEdit32", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property picArchiveZusNew16() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("picArchiveZusNew16", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property picArchiveZusNew32() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("picArchiveZusNew32", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property picArchiveZusSearch16() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("picArchiveZusSearch16", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property picArchiveZusSearch32() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("picArchiveZusSearch32", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property picArrowRight32() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("picArrowRight32", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property picBook16() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("picBook16", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property picBook32() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("picBook32", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property picBookOpen16() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("picBookOpen16", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property picBookOpen32() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("picBookOpen32", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property picCopy24() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("picCopy24", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property picDelete16() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("picDelete16", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property picDelete32() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("picDelete32", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property picDocument16() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("picDocument16", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property picDocument32() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("picDocument32", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property picDocumentAdd24() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("picDocumentAdd24", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property picDocumentTextDown24() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("picDocumentTextDown24", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property picDocumentTextSmallMultiDown24() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("picDocumentTextSmallMultiDown24", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property picEisenbahn16() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("picEisenbahn16", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property picEisenbahn32() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("picEisenbahn32", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property picEmployees16() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("picEmployees16", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property picEmployees32() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("picEmployees32", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property picExportToExcel16() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("picExportToExcel16", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property picExportToExcel24() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("picExportToExcel24", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property picExportToExcel32() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("picExportToExcel32", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property picFilter24() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("picFilter24", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property picFilter_Dis24() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("picFilter_Dis24", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property picFirewallHelp32() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("picFirewallHelp32", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property picFirewallInternet32() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("picFirewallInternet32", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property picFolderOpen24() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("picFolderOpen24", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property picGlossar16() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("picGlossar16", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property picGlossar32() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("picGlossar32", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property picHelp16() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("picHelp16", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property picImportFromExcel24() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("picImportFromExcel24", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property picInfo16() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("picInfo16", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property picInternetDownload32() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("picInternetDownload32", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property picNews16() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("picNews16", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property picNews32() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("picNews32", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property picOrganisation16() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("picOrganisation16", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property picOrganisation32() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("picOrganisation32", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property picPrintConfig32() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("picPrintConfig32", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property picProblemmeldung32() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("picProblemmeldung32", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property picProtectOk32() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("picProtectOk32", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property picResources32() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("picResources32", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property picResourcesAssistent16() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("picResourcesAssistent16", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property picResourcesAssistent32() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("picResourcesAssistent32", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property picResourcesDelete16() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("picResourcesDelete16", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property picResourcesDelete32() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("picResourcesDelete32", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property picResourcesEdit() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("picResourcesEdit", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property picResourcesEdit32() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("picResourcesEdit32", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property picResourcesPrint() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("picResourcesPrint", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property picResourcesPrint32() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("picResourcesPrint32", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property picRoad16() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("picRoad16", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property picRoad32() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("picRoad32", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property picSave16() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("picSave16", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property picSave32() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("picSave32", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property picServerOk32() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("picServerOk32", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property picShoppingCart16() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("picShoppingCart16", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property picShoppingCart32() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("picShoppingCart32", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property picSoftwareDownload32() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("picSoftwareDownload32", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property picTools16() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("picTools16", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property picTools32() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("picTools32", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property picTrashBin24() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("picTrashBin24", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property picWebPage16() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("picWebPage16", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property picZoom16() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("picZoom16", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property
    End Module
End Namespace
