''' <summary>
''' Shared settings: regex option bit flags that combine with Or, plus the data folder path and the
''' recall form's chosen name.
''' </summary>
Module Consts
    Public Const REOPT_NOCASE As Integer = 1
    Public Const REOPT_EXTENDED As Integer = 2
    Public Const REOPT_MULTILINE As Integer = 4
    Public Const REOPT_DOTALL As Integer = 8
    Public Const AppFolder As String = "Visual Regexps"
    Public AppDataDir As String
    Public selectedRegex As String
End Module
