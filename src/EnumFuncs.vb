Imports System.Globalization

Module EnumFuncs
    ' A useful function for converting a string from the app into an enumerated item.
    ' IsSpecCult selects the culture-specific resource strings; by default the invariant ones are used (see My.Resources.Resources.ResourceManager.GetString)
    Public Function StringToEnum(ByVal enumType As Type, ByVal strValue As String, Optional ByVal IsSpecCult As Boolean = False)
        Dim returnedEnum As Object
        returnedEnum = Nothing


        ' A Nothing culture makes ResourceManager use the current UI culture.
        Dim cu As CultureInfo = IIf(IsSpecCult, Nothing, CultureInfo.InvariantCulture)


            ' There is no early exit, so if several names share the same resource text, the last
            ' one wins. Under VB string comparison a missing resource (Nothing) equals an empty
            ' strValue.
            For Each s As String In [Enum].GetNames(enumType)


                'the string value is not culture invariant, looking it up
                If My.Resources.Resources.ResourceManager.GetString(s, cu) = strValue Then
                    returnedEnum = [Enum].Parse(enumType, s)
                End If
            Next

            If IsNothing(returnedEnum) Then
                Try
                    ' The fallback accepts the member name itself or a numeric string. Any
                    ' failure, including a Nothing strValue, yields Nothing instead of an
                    ' exception.
                    returnedEnum = System.Enum.Parse(enumType, strValue)

                Catch ex As Exception
                    returnedEnum = Nothing
                End Try
            End If


        Return returnedEnum
    End Function
    ' IsSpecCult selects the culture-specific resource strings; by default the invariant ones are used (see My.Resources.Resources.ResourceManager.GetString)
    Public Function EnumToString(ByVal enumType As Type, ByVal enumValue As Object, Optional ByVal IsSpecCult As Boolean = False) As String


            Dim s As String = System.Enum.GetName(enumType, enumValue)


            ' An undefined value (GetName returns Nothing) and a member named "NONE" both give an
            ' empty string.
            If s = "NONE" Or s Is Nothing Then
                Return String.Empty
            End If



            Dim res As String = s
        If IsSpecCult Then
                res = My.Resources.Resources.ResourceManager.GetString(s)
        Else
                res = My.Resources.Resources.ResourceManager.GetString(s, CultureInfo.InvariantCulture)
        End If



        ' If the resource text is missing or empty, the member name is used instead.
        If String.IsNullOrEmpty(res) Then res = s

        Return res

    End Function
End Module
