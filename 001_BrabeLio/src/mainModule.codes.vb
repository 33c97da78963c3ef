Imports System.Data.SqlClient
Imports XTools
Imports System.IO.FileInfo
Imports System.IO.FileSystemWatcher

Partial Public Module mainModule

    ''' <summary>
    ''' Public fields of a Module are shared by the whole program, so these flags start False and
    ''' keep whatever value any code last assigned.
    ''' </summary>
    Public g_ForFoodsWith0Value As Boolean = False
    Public g_iCashRegisterBrand As Integer = 0
    Public g_bSortByFoodGroup As Boolean = False
    Public g_bQntyBeforeNameInReceipt As Boolean = False
    Public g_bReprintTheOldFood As Boolean = False
    Public g_sRegisterMachinePrintingFolder As String = ""

    ''' <summary>
    ''' Starts at the Phone member of the enumeration.
    ''' </summary>
    Public g_UCCustomerControlFirstFocus As enumUCCustomerControlFirstFocus = enumUCCustomerControlFirstFocus.Phone


    ''' <summary>
    ''' This field and g_sWebOrderString have no initializer, so each stays Nothing until something
    ''' assigns it.
    ''' </summary>
    Public g_cLanguage As clsLanguage
    Public g_sWebOrderString As String

End Module
