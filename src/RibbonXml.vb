''' <summary>
''' Builds the ribbon XML for the add-in by filling a DataSet from the configuration adapter and
''' inserting a "Weitere Tools" group into the resource template at the &lt;%WeitereAddIn%&gt;
''' placeholder. When the first table has no rows, a fixed group holding only a manual button is
''' used. Otherwise each row becomes a button whose attributes come from the gib* helpers, most of
''' which fall back to a default when the column is blank or DBNull. Every function rethrows
''' exceptions unchanged, so any failure reaches the caller of getRibbonXml.
''' </summary>
Module RibbonXml
    Public Function getRibbonXml() As String
        Dim ds As New System.Data.DataSet
        Dim da As System.Data.OleDb.OleDbDataAdapter
        Dim erg As String

        Try
            da = myOptionen.DatenKonfiguration()
            da.Fill(ds)
            ' Only the first table is inspected. An empty configuration still produces a group, so
            ' both paths give the template a complete group element.
            If ds.Tables(0).Rows.Count = 0 Then
                erg = getXmlWeitereAddInsStandard()
            Else
                erg = getXmlWeitereAddInsFromData(ds)
            End If
            ' Replace swaps every occurrence of the placeholder. If the template lacks it, the
            ' template comes back unchanged.
            Return Replace(My.Resources.TM_Tools.rbnAddIn, "<%WeitereAddIn%>", erg)
        Catch ex As Exception
            Throw
        Finally
            ds = Nothing
            da = Nothing
        End Try

    End Function

    Private Function getXmlWeitereAddInsStandard() As String
        Try
            ' Both the manual button and the dialog launcher call showForm, whereas the
            ' data-driven buttons call showAddIn.
            Return _
             "        <group id='grpWeitereTools' label='Weitere Tools'>" & _
            "         <button id='btnAnleitung'                 size = 'large'                 label = 'Anleitung'                 screentip = 'Anleitung aufrufen'                 imageMso = 'FunctionsLogicalInsertGallery'                 onAction='showForm'/>" & _
            "         <dialogBoxLauncher>" & _
            "           <button id='grpWeitereTools_dlB'                   screentip = 'Weitere Tools beabeiten'                  onAction='showForm' />" & _
            "         </dialogBoxLauncher>" & _
            "         </group>"
        Catch ex As Exception
            Throw
        End Try
    End Function

    Private Function getXmlWeitereAddInsFromData(ByVal ds As DataSet) As String
        Dim dr As System.Data.DataRow
        Dim erg1 As String
        Dim erg As String
        Dim erg2 As String

        Try
            ' erg starts as Nothing, which VB string concatenation treats as empty text.
            erg1 = "        <group id='grpWeitereTools' label='Weitere Tools'>"
            For Each dr In ds.Tables(0).Rows
                ' Every configured tool becomes a button that calls showAddIn. Its tag carries the
                ' launch target that the callback receives. The other values are escaped
                ' for XML attributes, so names such as "Müller & Söhne" keep the ribbon loadable.
                erg += "         <button id='" & gibId(dr) & "'                 size = '" & System.Security.SecurityElement.Escape(gibSize(dr)) & "'                 label = '" & System.Security.SecurityElement.Escape(gibLabel(dr)) & "'                 screentip = '" & System.Security.SecurityElement.Escape(gibScreentip(dr)) & "'                 imageMso = '" & System.Security.SecurityElement.Escape(gibImageMso(dr)) & "'                 onAction='showAddIn'                 tag='" & System.Security.SecurityElement.Escape(gibTag(dr)) & "'/>"
            Next
            ' The closing part repeats the launcher and end tag of the standard group, so both
            ' paths end the same way.
            erg2 = "         <dialogBoxLauncher>" & _
            "           <button id='grpWeitereTools_dlB'                   screentip = 'Weitere Tools beabeiten'                  onAction='showForm' />" & _
            "         </dialogBoxLauncher>" & _
            "         </group>"
            Return erg1 & erg & erg2
        Catch ex As Exception
            Throw
        End Try
    End Function

    Private Function gibId(ByVal dr As DataRow) As String
        Try
            Dim erg As String
            erg = "btn"
            ' Only the characters an id may hold are kept, so spaces and signs such as "&" or "'"
            ' are removed. Appending pkID keeps ids distinct for tools with the same name, e.g.
            ' "Mein Tool" with pkID 7 gives "btnMeinTool7".
            erg += System.Text.RegularExpressions.Regex.Replace(dr("ToolName").ToString, "[^\w.-]", "")
            ' pkID is appended unfiltered and goes into the id without escaping.
            erg += dr("pkID").ToString
            Return erg
        Catch ex As Exception
            Throw
        End Try
    End Function

    Private Function gibSize(ByVal dr As DataRow) As String
        Try
            Dim erg As String
            erg = dr("Groesse").ToString
            ' DBNull.ToString gives an empty string, so a missing Groesse also becomes "large".
            ' Any other text is passed through unchecked into the size attribute.
            If String.IsNullOrWhiteSpace(erg) Then
                Return "large"
            Else
                Return erg
            End If
        Catch ex As Exception
            Throw
        End Try
    End Function

    Private Function gibLabel(ByVal dr As DataRow) As String
        Try
            Dim erg As String
            erg = dr("ToolName").ToString
            ' Blank or DBNull names show as "???". gibId still uses the raw name, so such a button
            ' gets an id such as "btn7".
            If String.IsNullOrWhiteSpace(erg) Then
                Return "???"
            Else
                Return erg
            End If
        Catch ex As Exception
            Throw
        End Try
    End Function

    Private Function gibScreentip(ByVal dr As DataRow) As String
        Try
            Dim erg As String
            erg = dr("Screentip").ToString
            ' As with the label, a missing screentip is shown as "???" rather than omitted.
            If String.IsNullOrWhiteSpace(erg) Then
                Return "???"
            Else
                Return erg
            End If
        Catch ex As Exception
            Throw
        End Try
    End Function

    Private Function gibImageMso(ByVal dr As DataRow) As String
        Try
            Dim erg As String
            erg = dr("ImageMSO").ToString
            If String.IsNullOrWhiteSpace(erg) Then
                ' This built-in Office icon name is the fallback when no ImageMSO is configured.
                Return "ChangeToTentativeAcceptInvitation"
            Else
                Return erg
            End If
        Catch ex As Exception
            Throw
        End Try
    End Function

    Private Function gibTag(ByVal dr As DataRow) As String
        Try
            ' Pfad, the file name without its extension, a dot and Startfunktion are joined with
            ' no separator added. For example, Pfad "Tools\", Datei "Report.xlam" and
            ' Startfunktion "Start" give "Tools\Report.Start", so Pfad must end with its own
            ' separator.
            Return dr("Pfad").ToString & System.IO.Path.GetFileNameWithoutExtension(dr("Datei").ToString) & "." & dr("Startfunktion").ToString
        Catch ex As Exception
            Throw
        End Try
    End Function

End Module
