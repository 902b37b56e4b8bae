Imports System.Reflection

' General Information about an assembly is controlled by the following 
' set of attributes. Change these attributes to modify the information
' associated with an assembly.

' Version information for an assembly consists of the following four values:
'
'      Major Version
'      Minor Version 
'      Revision
'      Build Number

<Assembly: AssemblyVersion("11.0.771.0")>
<Assembly: AssemblyFileVersion("11.0.771.0")>

Namespace Autodesk.Belretec

    ''' <summary>
    ''' Friend, so these constants are visible only within this assembly.
    ''' </summary>
    Friend Module AssemblyInformation
        Public Const Comments As System.String = ""
        Public Const CompanyName As System.String = "Autodesk, Inc."
        Public Const ProductName As System.String = "AutoCAD Civil 3D"
        ''' <summary>
        ''' Kept by hand equal to the AssemblyVersion attribute above; nothing links the two, so a
        ''' version change must edit both.
        ''' </summary>
        Public Const ProductVersion As System.String = "11.0.771.0"
        Public Const LegalTrademarks As System.String = ""
        Public Const CopyrightNotice As System.String = "©Autodesk, Inc. 1998-2016. All rights reserved."
        ''' <summary>
        ''' Likewise kept equal to the AssemblyFileVersion attribute above.
        ''' </summary>
        Public Const FileVersion As System.String = "11.0.771.0"
        Public Const BuildTag As System.String = "C3D_17SP1_Prod64_771.0"
    End Module
End Namespace
