Imports Kofax
Imports Kofax.ACLicDefsLib

''' <summary>
''' Every member is Shared and works through the one LicCon connection, so the class is used
''' statically: call Init once, then the rename, dropdown and lookup members.
''' </summary>
Public Class LicenseRenamer


    ''' <summary>
    ''' Shared by all members. Init must run first, or the other members dereference Nothing.
    ''' </summary>
    Public Shared LicCon As ASBU.ACLicClnt.LicClientConnection
    ''' <summary>
    ''' Each call builds a new connection and replaces the previous one in LicCon. A failure is only
    ''' reported in a message box and then swallowed, so the caller gets no sign that Init failed.
    ''' </summary>
    Public Shared Sub Init(Optional ByVal Server As String = "")
        Try
            LicCon = New ASBU.ACLicClnt.LicClientConnection
            LicCon.MaxRetries = 0
            If Server <> "" Then
                ' The explicit server must be set before Init. An empty Server skips this call.
                LicCon.SetExplicitServerName(Server)
            End If
            ' If this throws, LicCon still holds the new connection object, not Nothing, even
            ' though its Init did not finish.
            LicCon.Init()
        Catch Ex As Exception
            ' Error 7007 gets an extra hint about ACConfig.xml.
            If Ex.Message.Contains("7007") Then
                ' The exception is not rethrown, so after the message box Init returns normally.
                MsgBox(Ex.Message & "  (License server must be added ACConfig.xml to be recognized.)")
            Else
                MsgBox(Ex.Message)
            End If
        End Try


    End Sub

    ''' <summary>
    ''' This is a direct pass-through to the connection. It does not check that Init ran or that
    ''' LicenseID is a known enum value, so any error comes from SetLicenseName itself.
    ''' </summary>
    Public Shared Sub RenameLicense(ByVal LicenseID As Integer, ByVal NewName As String)
        LicCon.SetLicenseName(LicenseID, NewName)
    End Sub

    ''' <summary>
    ''' Version is compared exactly, and 5.0 and 4.5 are both exact in Single. Any other value
    ''' renames nothing and raises no error.
    ''' </summary>
    Public Shared Sub RenameKTMLicenses(Optional ByVal Version As Single = 5.0)

        'VERSION 5

        If Version = 5.0 Then
            ' Each rename is a separate server call. If one throws, the rest are skipped and the
            ' earlier ones stay applied. For example, a failure at ID 190 leaves 181 through 189
            ' already renamed.
            LicCon.SetLicenseName(181, "KTM Page Count")
            LicCon.SetLicenseName(185, "KTM Free-form Extraction (inc. Invoice)")
            LicCon.SetLicenseName(186, "KTM Professional")
            LicCon.SetLicenseName(189, "Media Drive OCR")
            LicCon.SetLicenseName(190, "Glory OCR")
            LicCon.SetLicenseName(191, "Additional OCR")
            LicCon.SetLicenseName(195, "KTM Document Review")
            LicCon.SetLicenseName(196, "KTM Verification")
            LicCon.SetLicenseName(197, "KTM Cursive Field Recognition")
            LicCon.SetLicenseName(199, "KTM Check Recognition")
            LicCon.SetLicenseName(200, "KTM Cursive Page Recognition")
            LicCon.SetLicenseName(201, "KTM Arabic OCR")
            LicCon.SetLicenseName(202, "KTM Invoice Add-on Pack")
            LicCon.SetLicenseName(203, "KTM Invoice Line Item Matching")
            LicCon.SetLicenseName(204, "KTM Free-form Extraction (exc. Invoice)")
            LicCon.SetLicenseName(207, "KTM Medical Claims Add-on Pack")
            ' IDs 209 and 210 are set only in the 5.0 branch. The 4.5 branch uses the other IDs
            ' and gives different names only to 200, 202, 207, 526 and 535.
            LicCon.SetLicenseName(209, "KTM 5-Fields Extraction")
            LicCon.SetLicenseName(210, "KTM Unlimited Fields Extraction")
            LicCon.SetLicenseName(520, "KTM Auto-Index - Base License")
            LicCon.SetLicenseName(521, "KTM Invoice - Base License")
            ' This sets the same text already given to ID 210 above, so two IDs show the same
            ' name.
            LicCon.SetLicenseName(522, "KTM Unlimited Fields Extraction")
            LicCon.SetLicenseName(523, "KTM Content Classification")
            LicCon.SetLicenseName(524, "KTM Invoice Extraction")
            LicCon.SetLicenseName(525, "KTM Table Extraction")
            LicCon.SetLicenseName(526, "KTM Keying Modules")
            LicCon.SetLicenseName(527, "KTM Additional OCR Engines")
            LicCon.SetLicenseName(528, "KTM CJK OCR Engine")
            LicCon.SetLicenseName(532, "KTM Forms - Base License")
            LicCon.SetLicenseName(534, "KTM Correction")
            LicCon.SetLicenseName(535, "KTM Web Server")
            LicCon.SetLicenseName(537, "KTM Forms and Free-form - Base License")
        ElseIf Version = 4.5 Then
            ' This branch repeats the 5.0 list without IDs 209 and 210, so any change to a shared
            ' ID has to be made in both branches.
            LicCon.SetLicenseName(181, "KTM Page Count")
            LicCon.SetLicenseName(185, "KTM Free-form Extraction (inc. Invoice)")
            LicCon.SetLicenseName(186, "KTM Professional")
            LicCon.SetLicenseName(189, "Media Drive OCR")
            LicCon.SetLicenseName(190, "Glory OCR")
            LicCon.SetLicenseName(191, "Additional OCR")
            LicCon.SetLicenseName(195, "KTM Document Review")
            LicCon.SetLicenseName(196, "KTM Verification")
            LicCon.SetLicenseName(197, "KTM Cursive Field Recognition")
            LicCon.SetLicenseName(199, "KTM Check Recognition")
            LicCon.SetLicenseName(200, "KTM Cursive Full-page Recognition")
            LicCon.SetLicenseName(201, "KTM Arabic OCR")
            LicCon.SetLicenseName(202, "KTM Invoice Add-on")
            LicCon.SetLicenseName(203, "KTM Invoice Line Item Matching")
            LicCon.SetLicenseName(204, "KTM Free-form Extraction (exc. Invoice)")
            LicCon.SetLicenseName(207, "KTM Medical Claims")
            LicCon.SetLicenseName(520, "KTM Auto-Index - Base License")
            LicCon.SetLicenseName(521, "KTM Invoice - Base License")
            LicCon.SetLicenseName(522, "KTM Unlimited Fields Extraction")
            LicCon.SetLicenseName(523, "KTM Content Classification")
            LicCon.SetLicenseName(524, "KTM Invoice Extraction")
            LicCon.SetLicenseName(525, "KTM Table Extraction")
            LicCon.SetLicenseName(526, "KTM User Interactive Modules")
            LicCon.SetLicenseName(527, "KTM Additional OCR Engines")
            LicCon.SetLicenseName(528, "KTM CJK OCR Engine")
            LicCon.SetLicenseName(532, "KTM Forms - Base License")
            LicCon.SetLicenseName(534, "KTM Correction")
            LicCon.SetLicenseName(535, "KTM Thin Client Server")
            LicCon.SetLicenseName(537, "KTM Forms and Free-form - Base License")
        End If

    End Sub

    ''' <summary>
    ''' Items are appended and the list is never cleared, so calling this twice on the same ComboBox
    ''' adds every ID twice. It does not use LicCon and can run before Init.
    ''' </summary>
    Public Shared Sub PopulateLicenseIDDropdown(ByVal Dropdown As ComboBox)
        Dim ObjectsList() As ACLicTypeEnumTag
        ' Enum.GetValues returns the members sorted by their numeric value, so the dropdown lists
        ' IDs in ascending order.
        ObjectsList = CType([Enum].GetValues(GetType(ACLicTypeEnumTag)), ACLicTypeEnumTag())

        ' Iterating as Integer adds the numeric IDs to the dropdown, not the enum names.
        For Each Item As Integer In ObjectsList
            ' Each item is a boxed Integer, so a selected item can be converted straight back to
            ' an ID for RenameLicense or LicenseName.
            Dropdown.Items.Add(Item)
        Next
    End Sub

    ''' <summary>
    ''' ForceLocalName adds the enum name even when the server has a custom name. For example, ID
    ''' 181 named "X" gives "X (" plus the 181 member name plus ")".
    ''' </summary>
    Public Shared Function LicenseName(ByVal ID As Integer, Optional ByVal ForceLocalName As Boolean = False) As String
        ' This needs a successful Init, because LicCon is Nothing until Init has run.
        Dim Result As String = LicCon.GetSystemLicenseName(ID)
        ' The server returns "License " followed by the ID when no name has been set, so the enum
        ' member name is appended to identify it. Example: ID 181 unnamed gives "License 181
        ' (name)". An ID with no enum member gives empty parentheses.
        If ForceLocalName Or Result = "License " & ID Then
            Return Result & " (" & [Enum].GetName(GetType(ACLicTypeEnumTag), ID) & ")"
        Else
            Return Result
        End If

    End Function

 
    
End Class
