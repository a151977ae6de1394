' Holds program-wide constants and shared mutable state for the launcher: version strings, product
' and language names, loaded XML documents, launch entries and license fields. As a Module, every
' member is shared across the program.
Option Strict On
Option Explicit On
Public Module Declarer
    Public Const MAIN_VER As String = "2.0"
    Public Const BUILD_VER As String = "012"
    Public Const ProductName As String = "GarveVex® Key Launcher"
    Public Const LanguageEnglish As String = "English"
    Public Const LanguageSlovenian As String = "Slovenščina"
    Public Const LanguageSimplifiedChinese As String = "简体中文"
    Public Const LanguageTraditionalChinese As String = "繁體中文"
    Public Const TabCode As Integer = 9
    Public startPath As String = String.Empty
    Public dataFile As String = String.Empty
    ''' <summary>
    ''' Starts as Nothing until a StartBlock is assigned.
    ''' </summary>
    Public currentSB As StartBlock
    Public allSBs As New System.Collections.Generic.List(Of StartBlock)
    Public ConfigDocument As New System.Xml.XmlDocument
    Public LanguageDocument As New System.Xml.XmlDocument
    Public LanguageElement As System.Xml.XmlElement
    '########################################################
    'Public vars for license
    '########################################################
    Public verifiedKey As Boolean = False
    Public licenseType As String = String.Empty
    Public licensedPCs As String = String.Empty
    Public licUser As String = String.Empty
    Public licCompany As String = String.Empty
    Public licExpire As String = String.Empty
''' <summary>
''' Computed once when the module initializes, so a session running past New Year keeps the old
''' year; in 2021 itself it reads "2021-2021".
''' </summary>
Public copyright As String = "2021-" + Now.Year.ToString

End Module
