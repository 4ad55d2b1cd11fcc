''' <summary>
''' Fills WinForms combo boxes from code lookups and converts between stored ids, displayed
''' descriptions and list indexes. Items are matched by their description text rather than by id, so
''' descriptions must be unique for the round trip to work. The InitialiseComboBox overloads put a
''' blank row at index 0, so entry n of a source appears at index n+1.
''' </summary>
Module UiHelper

    Public Sub InitialiseComboBox(ByRef cmb As ComboBox, dict As Dictionary(Of Integer, String))

        ' A Nothing or empty source leaves the combo's existing items untouched instead of
        ' clearing them.
        If dict IsNot Nothing AndAlso dict.Count > 0 Then

            'Clear the combo before populating.
            cmb.Items.Clear()

            'Add a blank row
            cmb.Items.Add("")

            'Add identifiers
            For Each kvp As KeyValuePair(Of Integer, String) In dict
                cmb.Items.Add(kvp.Value)
            Next

        End If

    End Sub

    Public Sub InitialiseComboBox(ByRef cmb As ComboBox, dict As Dictionary(Of String, String))

        If dict IsNot Nothing AndAlso dict.Count > 0 Then

            cmb.Items.Clear()

            'Add a blank row
            cmb.Items.Add("")

            'Add identifiers
            For Each kvp As KeyValuePair(Of String, String) In dict
                cmb.Items.Add(kvp.Value)
            Next

        End If

    End Sub

    ''' <summary>
    ''' Unlike the dictionary overloads, this one also resizes the drop-down, and it does so even
    ''' when xrefs is empty and the items were left as they were.
    ''' </summary>
    Public Sub InitialiseComboBox(ByRef cmb As ComboBox, xrefs As List(Of XRefEntity))

        If xrefs IsNot Nothing AndAlso xrefs.Count > 0 Then

            'Clear the combo before populating.
            cmb.Items.Clear()

            'Add a blank row
            cmb.Items.Add("")

            'Add identifiers
            For Each xref As XRefEntity In xrefs
                cmb.Items.Add(xref.description)
            Next

        End If

        'Calculate the dropdown width
        cmb.DropDownWidth = DropDownWidth(cmb)

    End Sub

    ''' <summary>
    ''' Measures each item's display text in the combo's own font and adds the scroll bar width so
    ''' the widest entry is not covered. For example, a widest item of 120 px with a 17 px scroll
    ''' bar gives 137.
    ''' </summary>
    Public Function DropDownWidth(cmb As ComboBox) As Integer

        Dim maxWidth As Integer = 0
        Dim temp As Integer = 0

        For Each obj As Object In cmb.Items
            temp = TextRenderer.MeasureText(cmb.GetItemText(obj), cmb.Font).Width
            If temp > maxWidth Then
                maxWidth = temp
            End If
        Next

        Return maxWidth + SystemInformation.VerticalScrollBarWidth

    End Function
    ''' <summary>
    ''' Returns the index of the entry whose text equals the description stored for id, or -1 when
    ''' id is not numeric, is not a key, or its description is not listed. TryParse overwrites
    ''' lookupId, which is why every branch sets it again.
    ''' </summary>
    Public Function GetComboBoxSelectedIndex(cmb As ComboBox, id As String, dict As Dictionary(Of Integer, String)) As Integer

        Dim lookupId As Integer = -1

        'See if id is an integer
        If Integer.TryParse(id, lookupId) Then

            'Get description based on id from dictionary
            If dict.ContainsKey(id) Then
                ' FindStringExact ignores case and returns -1 when no item matches.
                lookupId = cmb.FindStringExact(dict.Item(id)) 'Find index based on description
            Else
                lookupId = -1
            End If

        Else
            lookupId = -1
        End If

        Return lookupId

    End Function

    ''' <summary>
    ''' xrefs must not be Nothing, or FindIndex fails. Although id must parse as an integer,
    ''' matching uses exact string equality against code_id, which has been trimmed.
    ''' </summary>
    Public Function GetComboBoxSelectedIndex(cmb As ComboBox, id As String, xrefs As List(Of XRefEntity)) As Integer

        Dim lookupId As Integer = -1
        'See if id is an integer
        If Integer.TryParse(id, lookupId) Then

            Dim index As Integer = xrefs.FindIndex(Function(xref) xref.code_id = id)

            If index >= 0 Then
                ' Only the first entry with this code_id is used, and the combo index is then
                ' found through its description.
                lookupId = cmb.FindStringExact(xrefs(index).description) 'Find index based on description
            Else
                lookupId = -1
            End If

        Else
            lookupId = -1
        End If

        Return lookupId

    End Function

    ''' <summary>
    ''' Returns the selected text, or "" when nothing is selected, including when the blank row is
    ''' chosen.
    ''' </summary>
    Public Function GetSelectedItemString(cmb As ComboBox) As String

        GetSelectedItemString = ""

        If cmb.SelectedItem IsNot Nothing Then

            'Get the id by cross referencing the selected item to the dictionary
            If cmb.SelectedItem IsNot Nothing Then
                GetSelectedItemString = cmb.SelectedItem.ToString
            End If

        End If

    End Function

    ''' <summary>
    ''' Performs a reverse lookup with a linear scan and returns the first key whose value equals
    ''' description exactly, with case mattering. The integer key is returned as a string, and "" is
    ''' returned for no match or empty input.
    ''' </summary>
    Public Function GetIdByDescription(dict As Dictionary(Of Integer, String), description As String) As String

        If dict IsNot Nothing AndAlso dict.Count > 0 Then

            If description IsNot Nothing AndAlso description <> "" Then

                For Each kvp As KeyValuePair(Of Integer, String) In dict
                    If kvp.Value.Equals(description) Then
                        Return kvp.Key
                    End If
                Next

            End If

        End If

        Return ""

    End Function

    Public Function GetIdByDescription(xrefs As List(Of XRefEntity), description As String) As String

        If xrefs IsNot Nothing AndAlso xrefs.Count > 0 Then

            If description IsNot Nothing AndAlso description <> "" Then

                For Each xref As XRefEntity In xrefs
                    ' This comparison is case-sensitive, unlike the FindStringExact matching used
                    ' for combo indexes.
                    If xref.description.Equals(description) Then
                        Return xref.code_id
                    End If
                Next

            End If

        End If

        Return ""

    End Function

    Public Function GetDescriptionById(xrefs As List(Of XRefEntity), id As String) As String

        If xrefs IsNot Nothing AndAlso xrefs.Count > 0 Then

            If id IsNot Nothing AndAlso id <> "" Then

                For Each xref As XRefEntity In xrefs
                    ' code_id is already trimmed, so an id that has surrounding spaces never
                    ' matches.
                    If xref.code_id.Equals(id) Then
                        Return xref.description
                    End If
                Next

            End If

        End If

        Return ""

    End Function

End Module
