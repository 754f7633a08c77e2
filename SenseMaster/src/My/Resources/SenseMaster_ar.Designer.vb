Option Strict On
Option Explicit On


Namespace My.Resources
    
    '''<summary>
    '''  A strongly-typed resource class, for looking up localized strings, etc.
    '''</summary>
    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Resources.Tools.StronglyTypedResourceBuilder", "2.0.0.0"),  _
     Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
    Friend Class SenseMaster_ar
        
        Private Shared resourceMan As Global.System.Resources.ResourceManager
        
        Private Shared resourceCulture As Global.System.Globalization.CultureInfo
        
        <Global.System.Diagnostics.CodeAnalysis.SuppressMessageAttribute("Microsoft.Performance", "CA1811:AvoidUncalledPrivateCode")>  _
        Friend Sub New()
            MyBase.New
        End Sub
        
        '''<summary>
        '''  Returns the cached ResourceManager instance used by this class.
        '''</summary>
        <Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Friend Shared ReadOnly Property ResourceManager() As Global.System.Resources.ResourceManager
            Get
                If Object.ReferenceEquals(resourceMan, Nothing) Then
                    Dim temp As Global.System.Resources.ResourceManager = New Global.System.Resources.ResourceManager("SenseMaster.SenseMaster", GetType(Global.SenseMaster.My.Resources.SenseMaster).Assembly)
                    resourceMan = temp
                End If
                Return resourceMan
            End Get
        End Property
        
        '''<summary>
        '''  Overrides the current thread's CurrentUICulture property for all
        '''  resource lookups using this strongly typed resource class.
        '''</summary>
        <Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Friend Shared Property Culture() As Global.System.Globalization.CultureInfo
            Get
                Return resourceCulture
            End Get
            Set
                resourceCulture = value
            End Set
        End Property
        
        Friend Shared ReadOnly Property COMMON_CANCEL() As String
            Get
                Return ResourceManager.GetString("COMMON_CANCEL", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property BOOKSHARE_PASSWORD_DIALOG() As String
            Get
                Return ResourceManager.GetString("BOOKSHARE_PASSWORD_DIALOG", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property BOOKSHARE_PASSWORD_LABEL() As String
            Get
                Return ResourceManager.GetString("BOOKSHARE_PASSWORD_LABEL", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property COMMON_OK() As String
            Get
                Return ResourceManager.GetString("COMMON_OK", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property BOOKSHARE_PASSWORD_REMEMBER() As String
            Get
                Return ResourceManager.GetString("BOOKSHARE_PASSWORD_REMEMBER", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property CHANGE_SD_DIALOG_LABEL() As String
            Get
                Return ResourceManager.GetString("CHANGE_SD_DIALOG_LABEL", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property CHANGE_SD_DIALOG() As String
            Get
                Return ResourceManager.GetString("CHANGE_SD_DIALOG", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property TRANSFER_DIALOG() As String
            Get
                Return ResourceManager.GetString("TRANSFER_DIALOG", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property TRANSFER_DIALOG_DEVICE() As String
            Get
                Return ResourceManager.GetString("TRANSFER_DIALOG_DEVICE", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property TRANSFER_DIALOG_STATUS() As String
            Get
                Return ResourceManager.GetString("TRANSFER_DIALOG_STATUS", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property TRANSFER_DIALOG_WHOLE() As String
            Get
                Return ResourceManager.GetString("TRANSFER_DIALOG_WHOLE", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property TRANSFER_DIALOG_CURRENT() As String
            Get
                Return ResourceManager.GetString("TRANSFER_DIALOG_CURRENT", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property TRANSFER_DIALOG_STOP() As String
            Get
                Return ResourceManager.GetString("TRANSFER_DIALOG_STOP", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property INFO_DIALOG() As String
            Get
                Return ResourceManager.GetString("INFO_DIALOG", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property STATUS_DIALOG() As String
            Get
                Return ResourceManager.GetString("STATUS_DIALOG", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property STATUS_DIALOG_LABEL() As String
            Get
                Return ResourceManager.GetString("STATUS_DIALOG_LABEL", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property DOWNLOAD_BOOKSENSE_FIRMWARE() As String
            Get
                Return ResourceManager.GetString("DOWNLOAD_BOOKSENSE_FIRMWARE", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property DOWNLOAD_BOOKSENSE_FIRMWARE_MODEL() As String
            Get
                Return ResourceManager.GetString("DOWNLOAD_BOOKSENSE_FIRMWARE_MODEL", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property DOWNLOAD_BOOKSENSE_FIRMWARE_CURRENT_VERSION() As String
            Get
                Return ResourceManager.GetString("DOWNLOAD_BOOKSENSE_FIRMWARE_CURRENT_VERSION", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property DOWNLOAD_BOOKSENSE_FIRMWARE_LATEST_VERSION() As String
            Get
                Return ResourceManager.GetString("DOWNLOAD_BOOKSENSE_FIRMWARE_LATEST_VERSION", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property DOWNLOAD_BOOKSENSE_FIRMWARE_DOWNLOAD() As String
            Get
                Return ResourceManager.GetString("DOWNLOAD_BOOKSENSE_FIRMWARE_DOWNLOAD", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property DOWNLOAD_BOOKSENSE_FIRMWARE_TRNSFER() As String
            Get
                Return ResourceManager.GetString("DOWNLOAD_BOOKSENSE_FIRMWARE_TRNSFER", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property DOWNLOAD_BOOKSENSEMASTER_FIRMWARE() As String
            Get
                Return ResourceManager.GetString("DOWNLOAD_BOOKSENSEMASTER_FIRMWARE", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property DOWNLOAD_BOOKSENSEMASTER_FIRMWARE_LABEL() As String
            Get
                Return ResourceManager.GetString("DOWNLOAD_BOOKSENSEMASTER_FIRMWARE_LABEL", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property DOWNLOAD_BOOKSENSEMASTER_FIRMWARE_UPDATE() As String
            Get
                Return ResourceManager.GetString("DOWNLOAD_BOOKSENSEMASTER_FIRMWARE_UPDATE", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property DOWNLOAD_BOOKSENSEMASTER_FIRMWARE_FILE() As String
            Get
                Return ResourceManager.GetString("DOWNLOAD_BOOKSENSEMASTER_FIRMWARE_FILE", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property DOWNLOAD_BOOKSENSEMASTER_FIRMWARE_CHECK() As String
            Get
                Return ResourceManager.GetString("DOWNLOAD_BOOKSENSEMASTER_FIRMWARE_CHECK", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property OPTIONS_DIALOG() As String
            Get
                Return ResourceManager.GetString("OPTIONS_DIALOG", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property OPTIONS_DIALOG_DEFAULT_LABEL() As String
            Get
                Return ResourceManager.GetString("OPTIONS_DIALOG_DEFAULT_LABEL", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property OPTIONS_DIALOG_BROWSER() As String
            Get
                Return ResourceManager.GetString("OPTIONS_DIALOG_BROWSER", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property OPTIONS_DIALOG_REMEMBER() As String
            Get
                Return ResourceManager.GetString("OPTIONS_DIALOG_REMEMBER", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property OPTIONS_DIALOG_UPDATE() As String
            Get
                Return ResourceManager.GetString("OPTIONS_DIALOG_UPDATE", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property OPTIONS_DIALOG_SUB() As String
            Get
                Return ResourceManager.GetString("OPTIONS_DIALOG_SUB", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property MAIN_SEARCH_DIALOG() As String
            Get
                Return ResourceManager.GetString("MAIN_SEARCH_DIALOG", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property MENU_FILE() As String
            Get
                Return ResourceManager.GetString("MENU_FILE", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property MENU_FILE_REMOVE() As String
            Get
                Return ResourceManager.GetString("MENU_FILE_REMOVE", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property MENU_FILE_EXIT() As String
            Get
                Return ResourceManager.GetString("MENU_FILE_EXIT", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property MENU_FILE_ACTION() As String
            Get
                Return ResourceManager.GetString("MENU_FILE_ACTION", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property MENU_FILE_ACTION_ADD() As String
            Get
                Return ResourceManager.GetString("MENU_FILE_ACTION_ADD", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property MENU_FILE_ACTION_DEL() As String
            Get
                Return ResourceManager.GetString("MENU_FILE_ACTION_DEL", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property MENU_FILE_ACTION_TRANSFER() As String
            Get
                Return ResourceManager.GetString("MENU_FILE_ACTION_TRANSFER", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property MENU_FILE_ACTION_CLEAR() As String
            Get
                Return ResourceManager.GetString("MENU_FILE_ACTION_CLEAR", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property MENU_FILE_VIEW() As String
            Get
                Return ResourceManager.GetString("MENU_FILE_VIEW", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property MENU_FILE_VIEW_SEARCH() As String
            Get
                Return ResourceManager.GetString("MENU_FILE_VIEW_SEARCH", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property MENU_FILE_VIEW_SELECT() As String
            Get
                Return ResourceManager.GetString("MENU_FILE_VIEW_SELECT", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property MENU_FILE_TOOLS() As String
            Get
                Return ResourceManager.GetString("MENU_FILE_TOOLS", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property MENU_FILE_TOOLS_SD() As String
            Get
                Return ResourceManager.GetString("MENU_FILE_TOOLS_SD", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property MENU_FILE_TOOLS_STATUS() As String
            Get
                Return ResourceManager.GetString("MENU_FILE_TOOLS_STATUS", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property MENU_FILE_TOOLS_BOOKSHARE() As String
            Get
                Return ResourceManager.GetString("MENU_FILE_TOOLS_BOOKSHARE", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property MENU_FILE_TOOLS_OPTIONS() As String
            Get
                Return ResourceManager.GetString("MENU_FILE_TOOLS_OPTIONS", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property MENU_FILE_HELP() As String
            Get
                Return ResourceManager.GetString("MENU_FILE_HELP", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property MENU_FILE_HELP_README() As String
            Get
                Return ResourceManager.GetString("MENU_FILE_HELP_README", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property MENU_FILE_HELP_UPDATE() As String
            Get
                Return ResourceManager.GetString("MENU_FILE_HELP_UPDATE", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property MENU_FILE_HELP_DOWNLOAD() As String
            Get
                Return ResourceManager.GetString("MENU_FILE_HELP_DOWNLOAD", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property MENU_FILE_HELP_LINK_1() As String
            Get
                Return ResourceManager.GetString("MENU_FILE_HELP_LINK_1", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property MENU_FILE_HELP_LINK_2() As String
            Get
                Return ResourceManager.GetString("MENU_FILE_HELP_LINK_2", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property MENU_FILE_HELP_LINK_3() As String
            Get
                Return ResourceManager.GetString("MENU_FILE_HELP_LINK_3", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property MENU_FILE_HELP_LINK_4() As String
            Get
                Return ResourceManager.GetString("MENU_FILE_HELP_LINK_4", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property MENU_FILE_HELP_LINK_5() As String
            Get
                Return ResourceManager.GetString("MENU_FILE_HELP_LINK_5", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property MENU_FILE_HELP_INFO() As String
            Get
                Return ResourceManager.GetString("MENU_FILE_HELP_INFO", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property MAIN_FILE_LIST() As String
            Get
                Return ResourceManager.GetString("MAIN_FILE_LIST", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property MAIN_TRANSFER_LIST() As String
            Get
                Return ResourceManager.GetString("MAIN_TRANSFER_LIST", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property MAIN_FOLDER() As String
            Get
                Return ResourceManager.GetString("MAIN_FOLDER", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property MAIN_TRANSFER() As String
            Get
                Return ResourceManager.GetString("MAIN_TRANSFER", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property MAIN_CLEAR() As String
            Get
                Return ResourceManager.GetString("MAIN_CLEAR", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property MAIN_DELETE() As String
            Get
                Return ResourceManager.GetString("MAIN_DELETE", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property MAIN_EXPLORER_LIST() As String
            Get
                Return ResourceManager.GetString("MAIN_EXPLORER_LIST", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property MAIN_SEARCH() As String
            Get
                Return ResourceManager.GetString("MAIN_SEARCH", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property MAIN_CATEGORY() As String
            Get
                Return ResourceManager.GetString("MAIN_CATEGORY", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property MAIN_ADD_LIST() As String
            Get
                Return ResourceManager.GetString("MAIN_ADD_LIST", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property DOWNLOAD_BOOKSENSEMASTER_CURRENT_VERSION() As String
            Get
                Return ResourceManager.GetString("DOWNLOAD_BOOKSENSEMASTER_CURRENT_VERSION", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property DOWNLOAD_BOOKSENSEMASTER_LATEST_VERSION() As String
            Get
                Return ResourceManager.GetString("DOWNLOAD_BOOKSENSEMASTER_LATEST_VERSION", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property STATUS_DIALOG_CONNECT() As String
            Get
                Return ResourceManager.GetString("STATUS_DIALOG_CONNECT", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property STATUS_DIALOG_DISCONNECT() As String
            Get
                Return ResourceManager.GetString("STATUS_DIALOG_DISCONNECT", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property COMMON_NONE() As String
            Get
                Return ResourceManager.GetString("COMMON_NONE", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property COMMON_SEARCHING() As String
            Get
                Return ResourceManager.GetString("COMMON_SEARCHING", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property COMMON_SEARCHING_CONTENTS() As String
            Get
                Return ResourceManager.GetString("COMMON_SEARCHING_CONTENTS", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property COMMON_FILE() As String
            Get
                Return ResourceManager.GetString("COMMON_FILE", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property COMMON_FOLDER() As String
            Get
                Return ResourceManager.GetString("COMMON_FOLDER", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property COMMON_SIZE() As String
            Get
                Return ResourceManager.GetString("COMMON_SIZE", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property COMMON_AVAILABLE() As String
            Get
                Return ResourceManager.GetString("COMMON_AVAILABLE", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property COMMON_TOTAL() As String
            Get
                Return ResourceManager.GetString("COMMON_TOTAL", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property COMMON_TRANSFER() As String
            Get
                Return ResourceManager.GetString("COMMON_TRANSFER", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property COMMON_COMPLETE() As String
            Get
                Return ResourceManager.GetString("COMMON_COMPLETE", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property COMMON_FAILED() As String
            Get
                Return ResourceManager.GetString("COMMON_FAILED", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property COMMON_STATUS() As String
            Get
                Return ResourceManager.GetString("COMMON_STATUS", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property COMMON_TITLE() As String
            Get
                Return ResourceManager.GetString("COMMON_TITLE", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property COMMON_LOCATION() As String
            Get
                Return ResourceManager.GetString("COMMON_LOCATION", resourceCulture)
            End Get
        End Property
    End Class
End Namespace
