Imports System.Globalization

' This class manages the 2-way lookups between type names, the Integers representing them, 
' and represenations of them.  In the core classes all we generate externally is the neutral
' string representation of the unit type.  Otherwise we're dealing in our sensible enumerations
' In the GUI, we want to say what we display to the user, and have well defined user-selectable strings.
'----------------------------------------------------------------------------------------------------
Public Class TypeEnumStringMap

    ''' <summary>
    ''' This is a value type, so reading an entry from the list gives a copy.
    ''' </summary>
    Private Structure NeutralDisplayTriple
        Public typeID As [Enum]         ' ID as an enumeration value
        Public neutralType As String    ' Neutral value a string, used to define type outside core
        Public displayString As String  ' How we present the choice to the user

        Public Sub New(ByVal typeID As [Enum], ByVal neutralType As String, ByVal displayString As String)
            Me.typeID = typeID
            Me.neutralType = neutralType
            Me.displayString = displayString
        End Sub
    End Structure
    Private _internalTable As New List(Of NeutralDisplayTriple)
    Public Sub New()

    End Sub

    ' list for filling flex cell for selecting support type (ie, pin, pinned, etc)
    Public Shared Function GenerateComboListForFlexGrid(ByVal enumType As Type) As String
        Dim returnedList As String = String.Empty

        ' Every value is listed except those whose name equals the name of value 0. For example,
        ' {X=0, A=1, B=2} gives "textA|textB". The enum needs at least one other member; otherwise
        ' the list is empty and Remove throws.
        For Each supportS As [Enum] In [Enum].GetValues(enumType)
            If Not [Enum].GetName(enumType, supportS) = [Enum].GetName(enumType, 0) Then
                returnedList = returnedList & EnumFuncs.EnumToString(enumType, supportS, True) & "|"
            End If
        Next


        ' THIS GETS RID OF THE TERMINATING "|" CHARACTER!!!!
        Return returnedList.Remove(returnedList.Length - 1, 1)
    End Function
    Public Function GenerateComboListForFlexGridFromCache(ByVal enumType As Type) As String
        Dim returnedList As String = String.Empty
        [Enum].GetValues(enumType)
        ' Values that were never added to this map appear as empty items between the pipes.
        For Each supportS As [Enum] In [Enum].GetValues(enumType)
            If Not [Enum].GetName(enumType, supportS) = [Enum].GetName(enumType, 0) Then
                returnedList = returnedList & lookUpDisplayString(supportS) & "|"
            End If
        Next
        Return returnedList.Remove(returnedList.Length - 1, 1)
    End Function

    ''' <summary>
    ''' There is no duplicate check. The lookups and updateEntry act only on the first matching
    ''' entry.
    ''' </summary>
    Public Sub AddEntry(ByVal typeID As [Enum], ByVal neutralType As String, ByVal displayString As String)
        _internalTable.Add(New NeutralDisplayTriple(typeID, neutralType, displayString))
    End Sub

    Public Sub updateEntry(ByVal typeID As [Enum], ByVal neutralType As String, ByVal displayString As String)

        For index As Integer = 0 To _internalTable.Count - 1
            Dim triple As NeutralDisplayTriple = _internalTable(index)
            ' Enum.Equals also compares the enum type, so equal numbers from different enums don't
            ' match.
            If triple.typeID.Equals(typeID) Then
                triple.neutralType = neutralType
                triple.displayString = displayString
                ' The modified copy must be written back, or the change is lost.
                _internalTable(index) = triple

                Exit For
            End If
        Next
    End Sub
    Public Sub BatchAddEntryFromResources(ByVal ParamArray typeIDs As [Enum]())
        Dim s As String

        For Each typeID In typeIDs
            s = typeID.ToString
            ' The resource key is the member name without its first character, so "xAbc" gives
            ' "Abc". The neutral text comes from the invariant culture and the display text from
            ' Resources.Culture. A missing key stores Nothing.
            s = s.Remove(0, 1)
            AddEntry(typeID, My.Resources.Resources.ResourceManager.GetString(s, CultureInfo.InvariantCulture), My.Resources.Resources.ResourceManager.GetString(s, My.Resources.Resources.Culture))
        Next
    End Sub
    ' THIS SECTION CONTAINES BI-DIRECTIONAL LOOKUPS FOR USER DEFINED TYPES       
    Public Function lookUpTypeString(ByVal typeID As [Enum]) As String
        ' This is a linear search that returns the first match, or an empty string when the ID was
        ' never added.
        For Each triple As NeutralDisplayTriple In _internalTable
            If triple.typeID.Equals(typeID) Then Return triple.neutralType
        Next
        Return String.Empty
    End Function
    Public Function lookUpDisplayString(ByVal typeID As [Enum]) As String
        For Each triple As NeutralDisplayTriple In _internalTable
            If triple.typeID.Equals(typeID) Then Return triple.displayString
        Next
        Return String.Empty
    End Function
    Public Function getTypeID(ByVal typeString As String) As [Enum]
        For Each triple As NeutralDisplayTriple In _internalTable
            ' Under VB string comparison, Nothing and an empty string are equal here.
            If triple.neutralType = typeString Then Return triple.typeID
        Next

        ' When nothing matches, the result is PredefinedType.undefined (-1), which belongs to a
        ' different enum type than the stored IDs.
        Return PredefinedType.undefined
    End Function

    Public Enum PredefinedType As Integer
        undefined = -1
    End Enum
End Class
