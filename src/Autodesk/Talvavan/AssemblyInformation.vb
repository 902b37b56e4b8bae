Namespace Autodesk.Talvavan
''' <summary>
''' Const values are copied into referencing code at compile time, so any change needs those callers
''' rebuilt.
''' </summary>
Module AssemblyInformation
    Public Const BuildTag As String = "C3DEO/Civil3D/TalvavanApps/release-2027.1_1.0"
    Public Const Comments As String = ""
    Public Const CompanyName As String = "Autodesk, Inc."
    Public Const ProductName As String = "Civil 3D"
    Public Const ProductVersion As String = "2027.1.1.0"
    Public Const LegalTrademarks As String = ""
    Public Const CopyrightNotice As String = "©Autodesk, Inc. 2007-2026. All rights reserved."
    Public Const FileVersion As String = "2027.1.1.0"
End Module
End Namespace
