''' <summary>
''' Gathers shared helpers for a running log. Most routines open their own OleDb connection from a
''' passed connection string, run one query against a table such as Running, Routes, Shoes, Settings
''' or WebService, and then either fill a ComboBox or return a value. EnumNames and EnumRoutes bind
''' lists of RouteItem objects, headed by a blank entry, through DataSource; the other Enum routines
''' add raw column values to Items. EnumShoes also refills the module-level arrShoes so that shoe
''' IDs line up with combo positions. The remaining routines format times and paces, supply Swedish
''' country names, check a country against them, and open links.
''' </summary>
Module modGeneral

    ''' <summary>
    ''' Carries one name-and-distance entry for the DataSource lists built by EnumNames and
    ''' EnumRoutes, which set Distance as the ValueMember so SelectedValue yields the distance.
    ''' </summary>
    Public Class RouteItem
        Private m_RouteName As String
        Private m_Distance As Single

        Public Property RouteName As String
            Get
                Return m_RouteName
            End Get
            Set(value As String)
                m_RouteName = value
            End Set
        End Property

        Public Property Distance As Single
            Get
                Return m_Distance
            End Get
            Set(value As Single)
                m_Distance = value
            End Set
        End Property

        ''' <summary>
        ''' Stores the name and distance as given. EnumNames and EnumRoutes pass an empty name and 0
        ''' for the leading blank entry, and EnumNames passes 0 when the database distance is null.
        ''' </summary>
        Public Sub New(ByVal sRouteName As String, ByVal sngDistance As Single)
            m_RouteName = sRouteName
            m_Distance = sngDistance
        End Sub

        ''' <summary>
        ''' Returns only the name, so lists that show items through ToString display the name and
        ''' never the distance.
        ''' </summary>
        Public Overrides Function ToString() As String
            Return m_RouteName
        End Function
    End Class

    ''' <summary>
    ''' Holds the Shoes.ID of each row EnumShoes added, in the same order as the combo items, so
    ''' arrShoes(cbo.SelectedIndex) gives the chosen shoe's ID. It is Nothing before any call and
    ''' after a call whose query returns no rows.
    ''' </summary>
    Public arrShoes() As Integer

    ''' <summary>
    ''' Takes any object through late binding and returns True only when it is not Nothing, has a
    ''' positive Length and its first element is not Nothing. Anything else gives False, including
    ''' an object with no Length member, whose late-bound call throws into the Catch. Only the first
    ''' element is checked: {Nothing, 5} gives False, while {5, Nothing} gives True.
    ''' </summary>
    Public Function ArrayIsNotEmpty(inArray) As Boolean

        Try
            If inArray Is Nothing Then
                Return False
            End If

            If inArray.Length <= 0 Then
                Return False
            End If

            If (inArray(0) Is Nothing) Then
                Return False
            End If
        Catch ex As Exception
            Return False
        End Try

        Return True
    End Function

    ''' <summary>
    ''' Loads every name from GetAllCountries into a one-column DataTable and asks DataTable.Select
    ''' for a match, returning True only when exactly one row matches. Because GetAllCountries drops
    ''' duplicates, any listed name yields exactly one row.
    ''' </summary>
    Public Function CountryExists(ByVal strCountry As String) As Boolean
        Dim DT As DataTable
        Dim DR As DataRow

        Dim arrCountries As String() = GetAllCountries()

        DT = New DataTable

        DT.Columns.Add("Country")

        For Each strC As String In arrCountries
            DR = DT.NewRow
            DR(0) = strC
            DT.Rows.Add(DR)
        Next

        ' Single quotes are doubled so that a name containing an apostrophe stays inside the
        ' filter's string literal. With the table's default CaseSensitive setting of False, the
        ' match ignores case, so sverige matches Sverige.
        Dim drArray() As DataRow = DT.Select("Country = '" & Replace(strCountry, "'", "''") & "'")

        If drArray.Count = 1 Then
            CountryExists = True
        Else
            CountryExists = False
        End If

        DT.Dispose()

    End Function

    ''' <summary>
    ''' Replaces the combo's items with each distinct Country value from Running, in sorted order.
    ''' Values are added as read, so a null Country becomes a DBNull item.
    ''' </summary>
    Public Sub EnumCountries(ByVal sConn As String, ByRef cbo As ComboBox)
        Dim oCN As System.Data.OleDb.OleDbConnection = New System.Data.OleDb.OleDbConnection()

        cbo.Items.Clear()

        oCN.ConnectionString = sConn
        oCN.Open()

        ' Open throws when it fails, so this check passes whenever execution reaches it. On a
        ' failure the items are already cleared and the exception goes to the caller.
        If oCN.State = ConnectionState.Open Then
            Dim oCM As New System.Data.OleDb.OleDbCommand()
            Dim oDR As System.Data.OleDb.OleDbDataReader

            oCM.Connection = oCN
            oCM.CommandText = "SELECT DISTINCT Country FROM Running ORDER BY Country"

            oDR = oCM.ExecuteReader()

            If oDR.IsClosed = False Then
                Do While oDR.Read() = True
                    cbo.Items.Add(oDR("Country"))
                Loop
            End If

            oCM.Dispose()
            oCN.Close()
        End If

        oCN.Dispose()

    End Sub

    ''' <summary>
    ''' Follows the same steps as EnumCountries, this time for the distinct Division values of
    ''' Running.
    ''' </summary>
    Public Sub EnumDivision(ByVal sConn As String, ByRef cbo As ComboBox)
        Dim oCN As System.Data.OleDb.OleDbConnection = New System.Data.OleDb.OleDbConnection()

        cbo.Items.Clear()

        oCN.ConnectionString = sConn
        oCN.Open()

        If oCN.State = ConnectionState.Open Then
            Dim oCM As New System.Data.OleDb.OleDbCommand()
            Dim oDR As System.Data.OleDb.OleDbDataReader

            oCM.Connection = oCN
            oCM.CommandText = "SELECT DISTINCT Division FROM Running ORDER BY Division"

            oDR = oCM.ExecuteReader()

            If oDR.IsClosed = False Then
                Do While oDR.Read() = True
                    cbo.Items.Add(oDR("Division"))
                Loop
            End If

            oCM.Dispose()
            oCN.Close()
        End If

        oCN.Dispose()

    End Sub

    ''' <summary>
    ''' Follows the same steps as EnumCountries for the distinct Location values of Running.
    ''' </summary>
    Public Sub EnumLocations(ByVal sConn As String, ByRef cbo As ComboBox)
        Dim oCN As System.Data.OleDb.OleDbConnection = New System.Data.OleDb.OleDbConnection()
        cbo.Items.Clear()

        oCN.ConnectionString = sConn
        oCN.Open()

        If oCN.State = ConnectionState.Open Then
            Dim oCM As New System.Data.OleDb.OleDbCommand()
            Dim oDR As System.Data.OleDb.OleDbDataReader

            oCM.Connection = oCN
            oCM.CommandText = "SELECT DISTINCT Location FROM Running ORDER BY Location"

            oDR = oCM.ExecuteReader()

            If oDR.IsClosed = False Then
                Do While oDR.Read() = True
                    cbo.Items.Add(oDR("Location"))
                Loop
            End If

            oCM.Dispose()
            oCN.Close()
        End If

        oCN.Dispose()

    End Sub

    ''' <summary>
    ''' Binds the combo to a list of RouteItem objects for race rows. The list starts with a blank
    ''' entry, then holds one entry per distinct name-and-distance pair in name order, with a null
    ''' distance read as 0.
    ''' </summary>
    Public Sub EnumNames(ByVal sConn As String, ByRef cbo As ComboBox)
        Dim oCN As System.Data.OleDb.OleDbConnection = New System.Data.OleDb.OleDbConnection()
        Dim oArList As New ArrayList

        ' DataSource is cleared first because Items cannot be changed while the combo is bound to
        ' a list.
        cbo.DataSource = Nothing
        cbo.Items.Clear()

        cbo.DisplayMember = "Name"
        cbo.ValueMember = "Distance"

        oCN.ConnectionString = sConn
        oCN.Open()

        If oCN.State = ConnectionState.Open Then
            Dim oCM As New System.Data.OleDb.OleDbCommand()
            Dim oDR As System.Data.OleDb.OleDbDataReader

            oCM.Connection = oCN
            ' DISTINCT covers both columns, so a name run over two distances gives two entries.
            ' Rows with a null or empty name, and rows whose Race flag is not True, are left out.
            oCM.CommandText = "SELECT DISTINCT [Name], Distance FROM Running WHERE [Name] IS NOT NULL AND LEN([Name]) > 0 AND Race = True ORDER BY [Name]"

            oDR = oCM.ExecuteReader()

            ' The blank entry is added before any row so it stays at index 0 and lets the combo
            ' show no choice.
            oArList.Add(New RouteItem("", 0))

            If oDR.IsClosed = False Then
                Do While oDR.Read() = True
                    If IsDBNull(oDR("Distance")) = False Then
                        oArList.Add(New RouteItem(CStr(oDR("Name")), CSng(oDR("Distance"))))
                    Else
                        oArList.Add(New RouteItem(CStr(oDR("Name")), 0))
                    End If
                Loop
            End If

            ' Binding happens only after every row is in the list, so the combo never sees a
            ' half-filled list.
            cbo.DataSource = oArList

            oCM.Dispose()
            oCN.Close()
        End If

        oCN.Dispose()

    End Sub

    ''' <summary>
    ''' An empty connection string returns at once and leaves the combo's items untouched. Otherwise
    ''' the distinct Organizer values are listed the same way as in EnumCountries.
    ''' </summary>
    Public Sub EnumOrganizers(ByVal sConn As String, ByRef cbo As ComboBox)

        If Len(sConn) = 0 Then Exit Sub

        Dim oCN As System.Data.OleDb.OleDbConnection = New System.Data.OleDb.OleDbConnection()
            cbo.Items.Clear()

            oCN.ConnectionString = sConn
            oCN.Open()

            If oCN.State = ConnectionState.Open Then
                Dim oCM As New System.Data.OleDb.OleDbCommand()
                Dim oDR As System.Data.OleDb.OleDbDataReader

                oCM.Connection = oCN
                oCM.CommandText = "SELECT DISTINCT Organizer FROM Running ORDER BY Organizer"

                oDR = oCM.ExecuteReader()

                If oDR.IsClosed = False Then
                    Do While oDR.Read() = True
                        cbo.Items.Add(oDR("Organizer"))
                    Loop
                End If

                oCM.Dispose()
                oCN.Close()
            End If

            oCN.Dispose()

    End Sub


    ''' <summary>
    ''' Binds the combo to a blank RouteItem followed by one RouteItem per row of Routes, sorted by
    ''' RouteName, with each row's Distance converted to Single.
    ''' </summary>
    Public Sub EnumRoutes(ByVal sConn As String, ByRef cbo As ComboBox)
        Dim oCN As System.Data.OleDb.OleDbConnection = New System.Data.OleDb.OleDbConnection()
        Dim oArList As New ArrayList

        ' Unlike EnumNames, this does not clear Items; it only drops an existing binding before
        ' the new list is set.
        If Not IsNothing(cbo.DataSource) Then
            cbo.DataSource = Nothing
        End If

        ' The display member is the RouteItem property RouteName and the value member is Distance,
        ' so SelectedValue returns the route's distance as a Single.
        cbo.DisplayMember = "RouteName"
        cbo.ValueMember = "Distance"

        oCN.ConnectionString = sConn
        oCN.Open()

        If oCN.State = ConnectionState.Open Then
            Dim oCM As New System.Data.OleDb.OleDbCommand()
            Dim oDR As System.Data.OleDb.OleDbDataReader

            oCM.Connection = oCN
            oCM.CommandText = "SELECT * FROM Routes ORDER BY RouteName"

            oDR = oCM.ExecuteReader()

            oArList.Add(New RouteItem("", 0))

            If oDR.IsClosed = False Then
                Do While oDR.Read() = True
                    ' Each Routes row needs a non-null Distance, since CSng is applied to it
                    ' directly.
                    oArList.Add(New RouteItem(CStr(oDR("RouteName")), CSng(oDR("Distance"))))
                Loop
            End If

            cbo.DataSource = oArList

            oCM.Dispose()
            oCN.Close()
        End If

        oCN.Dispose()
    End Sub

    ''' <summary>
    ''' Lists shoe descriptions in description order, by default only rows whose Active flag is
    ''' True. It rebuilds arrShoes alongside, so combo position i and arrShoes(i) refer to the same
    ''' row.
    ''' </summary>
    Public Sub EnumShoes(ByVal sConn As String, ByRef cbo As ComboBox, Optional ByVal bolOnlyActive As Boolean = True)
        Dim oCN As System.Data.OleDb.OleDbConnection = New System.Data.OleDb.OleDbConnection()

        cbo.Items.Clear()

        oCN.ConnectionString = sConn
        oCN.Open()

        If oCN.State = ConnectionState.Open Then
            Dim oCM As New System.Data.OleDb.OleDbCommand()
            Dim oDR As System.Data.OleDb.OleDbDataReader
            Dim i As Integer

            oCM.Connection = oCN

            If bolOnlyActive = True Then
                oCM.CommandText = "SELECT * FROM Shoes WHERE Active = TRUE ORDER BY Description"
            Else
                oCM.CommandText = "SELECT * FROM Shoes ORDER BY Description"
            End If

            oDR = oCM.ExecuteReader()

            If oDR.IsClosed = False Then
                i = 0
                ' arrShoes is reset before reading so that IDs from an earlier call never remain.
                ' When the query returns no rows, it stays Nothing.
                arrShoes = Nothing
                Do While oDR.Read() = True
                    cbo.Items.Add(oDR("Description"))
                    ' The array grows by one element per row, and the earlier IDs are copied each
                    ' time. Three rows therefore end with indexes 0 to 2.
                    ReDim Preserve arrShoes(i)
                    arrShoes(i) = CInt(oDR("ID"))
                    i = i + 1
                Loop
            End If


            oCM.Dispose()
            oCN.Close()

        End If

        oCN.Dispose()

    End Sub

    ''' <summary>
    ''' Splits a second count into hours, minutes and seconds and pads each part to two digits. For
    ''' 3725 seconds, hours are 1, minutes are 62 - 60 = 2 and seconds are 3725 - 3600 - 120 = 5,
    ''' giving 01:02:05. Hours past 99 print with more digits, since Format does not truncate.
    ''' </summary>
    Public Function FormatSecondsToTime(ByVal sngSeconds As Single) As String
        Dim iHours As Integer
        Dim iMinutes As Integer
        Dim iSeconds As Integer

        ' The \ operator first converts the Single to Long, rounding rather than truncating. An
        ' input of 59.6 is therefore treated as 60 and gives 00:01:00.
        iHours = sngSeconds \ 3600
        iMinutes = (sngSeconds \ 60) - (iHours * 60)
        iSeconds = sngSeconds - (iHours * 3600) - (iMinutes * 60)

        FormatSecondsToTime = Format(iHours, "00") & ":" & Format(iMinutes, "00") & ":" & Format(iSeconds, "00")

    End Function

    ''' <summary>
    ''' Turns a time in seconds and a distance into minutes and seconds per kilometre, with minutes
    ''' unpadded and seconds padded to two digits. For example, 1530 seconds over 5000 gives a pace
    ''' of 306 seconds, shown as 5:06.
    ''' </summary>
    Public Function FormatSpeedToPace(ByVal sngSeconds As Single, ByVal iDistance As Integer) As String
        Dim sngPace As Single
        Dim iMinutes As Integer
        Dim iSeconds As Integer

        'Seconds per kilometer
        sngPace = (sngSeconds * 1000) / iDistance

        ' A zero iDistance makes sngPace infinite or NaN, and the conversion to Long for \ then
        ' throws an OverflowException.
        iMinutes = sngPace \ 60
        ' Assigning the Single difference to an Integer rounds it, so a pace of 306.6 gives 5
        ' minutes and 7 seconds, shown as 5:07.
        iSeconds = sngPace - (iMinutes * 60)

        FormatSpeedToPace = iMinutes.ToString & ":" & Format(iSeconds, "00")

    End Function

    ''' <summary>
    ''' Builds six continent lists of Swedish country names, merges them with Union, which keeps
    ''' only the first occurrence of each name, and sorts the result. Names listed under both Asia
    ''' and Europe, such as Ryssland, therefore appear once, which the single-row match in
    ''' CountryExists relies on. Fresh arrays are built on every call.
    ''' </summary>
    Public Function GetAllCountries() As String()
        Dim strAfrika As String() = {
                                "Algeriet",
                                "Angola",
                                "Benin",
                                "Botswana",
                                "Burkina Faso",
                                "Burundi",
                                "Centralafrikanska republiken",
                                "Djibouti",
                                "Egypten",
                                "Ekvatorialguinea",
                                "Elfenbenskusten",
                                "Eritrea",
                                "Etiopien",
                                "Gabon",
                                "Gambia",
                                "Ghana",
                                "Guinea",
                                "Guinea-Bissau",
                                "Kamerun",
                                "Kap Verde",
                                "Kenya",
                                "Komorerna",
                                "Kongo-Brazzaville",
                                "Kongo-Kinshasa",
                                "Lesotho",
                                "Liberia",
                                "Libyen",
                                "Madagaskar",
                                "Malawi",
                                "Mali",
                                "Marocko",
                                "Mauretanien",
                                "Mauritius",
                                "Moçambique",
                                "Namibia",
                                "Niger",
                                "Nigeria",
                                "Rwanda",
                                "São Tomé och Príncipe",
                                "Senegal",
                                "Seychellerna",
                                "Sierra Leone",
                                "Somalia",
                                "Sudan",
                                "Swaziland",
                                "Sydafrika",
                                "Tanzania",
                                "Tchad",
                                "Togo",
                                "Tunisien",
                                "Uganda",
                                "Västsahara",
                                "Zambia",
                                "Zimbabwe"
                                }

        Dim strAsien As String() = {
                                "Afghanistan",
                                "Armenien", 'TRANSCONTINENTAL
                                "Azerbajdzjan", 'TRANSCONTINENTAL
                                "Bahrain",
                                "Bhutan",
                                "Brunei",
                                "Cypern", 'TRANSCONTINENTAL
                                "Filippinerna",
                                "Förenade Arabemiraten",
                                "Indien",
                                "Indonesien",
                                "Irak",
                                "Iran",
                                "Japan",
                                "Jemen",
                                "Jordanien",
                                "Kambodja",
                                "Kazakstan", 'TRANSCONTINENTAL
                                "Kina",
                                "Kirgizistan", 'TRANSCONTINENTAL
                                "Kuwait",
                                "Laos",
                                "Libanon",
                                "Malaysia",
                                "Maldiverna",
                                "Monoliet",
                                "Myanmar",
                                "Nepal",
                                "Nordkorea",
                                "Oman",
                                "Pakistan",
                                "Palestina",
                                "Qatar",
                                "Ryssland", 'TRANSCONTINENTAL
                                "Saudiarabien",
                                "Sri Lanka",
                                "Sydkorea",
                                "Syrien",
                                "Tadzjikistan", 'TRANSCONTINENTAL
                                "Taiwan",
                                "Tatamailau",
                                "Thailand",
                                "Turkmenistan", 'TRANSCONTINENTAL
                                "Uzbekistan", 'TRANSCONTINENTAL
                                "Vietnam",
                                "Östtimor"
                                }

        Dim strEuropa As String() = {
                                "Albanien",
                                "Andorra",
                                "Armenien", 'TRANSCONTINENTAL
                                "Azerbajdzjan", 'TRANSCONTINENTAL
                                "Belgien",
                                "Bosnien-Hercegovina",
                                "Bulgarien",
                                "Cypern", 'TRANSCONTINENTAL
                                "Danmark",
                                "Estland",
                                "Finland",
                                "Frankrike",
                                "Georgien", 'TRANSCONTINENTAL
                                "Grekland",
                                "Irland",
                                "Island",
                                "Italien",
                                "Kazakstan", 'TRANSCONTINENTAL
                                "Kirgizistan", 'TRANSCONTINENTAL
                                "Kosovo",
                                "Kroatien",
                                "Lettland",
                                "Liechtenstein",
                                "Litauen",
                                "Luxemburg",
                                "Malta",
                                "Makedonien",
                                "Moldavien",
                                "Monaco",
                                "Montenegro",
                                "Nederländerna",
                                "Norge",
                                "Norge och Sverige",
                                "Polen",
                                "Portugal",
                                "Rumänien",
                                "Ryssland", 'TRANSCONTINENTAL
                                "San Marino",
                                "Schweiz",
                                "Serbien",
                                "Slovakien",
                                "Slovenien",
                                "Spanien",
                                "Storbritannien",
                                "Sverige",
                                "Tadzjikistan", 'TRANSCONTINENTAL
                                "Tjeckien",
                                "Turkiet", 'TRANSCONTINENTAL
                                "Turkmenistan", 'TRANSCONTINENTAL
                                "Tyskland",
                                "Ukraina",
                                "Ungern",
                                "Uzbekistan", 'TRANSCONTINENTAL
                                "Vatikanstaten",
                                "Vitryssland",
                                "Österrike"
                                }

        Dim strN_Amerika As String() = {
                                "Antigua och Barbuda",
                                "Bahamas",
                                "Barbados",
                                "Belize",
                                "Costa Rica",
                                "Dominica",
                                "Dominikanska republiken",
                                "El Salvador",
                                "Grenada",
                                "Guatemala",
                                "Haiti",
                                "Honduras",
                                "Jamaica",
                                "Kanada",
                                "Kuba",
                                "Mexiko",
                                "Nicaragua",
                                "Panama",
                                "Saint Kitts och Nevis",
                                "Saint Lucia",
                                "Saint Vincent och Grenadinerna",
                                "Trinidad och Tobago",
                                "USA"
                                }

        Dim strOceanien As String() = {
                               "Australien",
                               "Fiji",
                               "Kiribati",
                               "Marshallöarna",
                               "Mikronesiens federerade stater",
                               "Nauru",
                               "Nya Zeeland",
                               "Palau",
                               "Papua Nya Guinea",
                               "Salomonöarna",
                               "Samoa",
                               "Tonga",
                               "Tuvalu",
                               "Vanuatu"
                               }

        Dim strS_Amerika As String() = {
                               "Argentina",
                               "Bolivia",
                               "Brasilien",
                               "Chile",
                               "Colombia",
                               "Ecuador",
                               "Guyana",
                               "Paraguay",
                               "Peru",
                               "Surinam",
                               "Uruguay",
                               "Venezuela"
                               }

        ' Each Union result is turned into an array with ToArray before the next Union. Duplicates
        ' are removed by exact, case-sensitive string equality.
        Dim strArrUnion As String() = strAfrika.Union(strAsien).ToArray().Union(strEuropa).ToArray().Union(strN_Amerika).ToArray().Union(strOceanien).ToArray().Union(strS_Amerika).ToArray()

        ' The default string sort is culture-sensitive, so where names beginning with Ö, such as
        ' Österrike, land depends on the current culture.
        Array.Sort(strArrUnion)

        GetAllCountries = strArrUnion

    End Function

    ''' <summary>
    ''' Returns a separate European list that matches strEuropa in GetAllCountries, except that it
    ''' has no Norge och Sverige entry. An edit to one list is not seen by the other.
    ''' </summary>
    Public Function GetEuropeanCountries() As String()

        Dim strEuropa As String() = {
                                "Albanien",
                                "Andorra",
                                "Armenien", 'TRANSCONTINENTAL
                                "Azerbajdzjan", 'TRANSCONTINENTAL
                                "Belgien",
                                "Bosnien-Hercegovina",
                                "Bulgarien",
                                "Cypern", 'TRANSCONTINENTAL
                                "Danmark",
                                "Estland",
                                "Finland",
                                "Frankrike",
                                "Georgien", 'TRANSCONTINENTAL
                                "Grekland",
                                "Irland",
                                "Island",
                                "Italien",
                                "Kazakstan", 'TRANSCONTINENTAL
                                "Kirgizistan", 'TRANSCONTINENTAL
                                "Kosovo",
                                "Kroatien",
                                "Lettland",
                                "Liechtenstein",
                                "Litauen",
                                "Luxemburg",
                                "Malta",
                                "Makedonien",
                                "Moldavien",
                                "Monaco",
                                "Montenegro",
                                "Nederländerna",
                                "Norge",
                                "Polen",
                                "Portugal",
                                "Rumänien",
                                "Ryssland", 'TRANSCONTINENTAL
                                "San Marino",
                                "Schweiz",
                                "Serbien",
                                "Slovakien",
                                "Slovenien",
                                "Spanien",
                                "Storbritannien",
                                "Sverige",
                                "Tadzjikistan", 'TRANSCONTINENTAL
                                "Tjeckien",
                                "Turkiet", 'TRANSCONTINENTAL
                                "Turkmenistan", 'TRANSCONTINENTAL
                                "Tyskland",
                                "Ukraina",
                                "Ungern",
                                "Uzbekistan", 'TRANSCONTINENTAL
                                "Vatikanstaten",
                                "Vitryssland",
                                "Österrike"
                                }

        GetEuropeanCountries = strEuropa

    End Function

    ''' <summary>
    ''' Reads the first row of Settings and, when its GarminConnectUserID is not null, copies it
    ''' into the caller's variable. It then stores that variable in
    ''' My.Settings.GarminConnectUsername. With a null column, the caller's existing value is kept
    ''' and still stored. With an empty connection string or no rows, neither value is touched.
    ''' </summary>
    Public Sub GetSettings(ByVal strConn As String, ByRef strGarminUserID As String)

        If Len(strConn) = 0 Then Exit Sub

        Dim oCN As System.Data.OleDb.OleDbConnection = New System.Data.OleDb.OleDbConnection()

        oCN.ConnectionString = strConn
        oCN.Open()

        If oCN.State = ConnectionState.Open Then
            Dim oCM As New System.Data.OleDb.OleDbCommand()
            Dim oDR As System.Data.OleDb.OleDbDataReader

            oCM.Connection = oCN
            oCM.CommandText = "SELECT * FROM Settings"
            oDR = oCM.ExecuteReader()

            If oDR.IsClosed = False Then
                If oDR.HasRows = True Then
                    ' Only the first row is read; any further rows are ignored.
                    oDR.Read()
                    If IsDBNull(oDR("GarminConnectUserID")) = False Then
                        strGarminUserID = CStr(oDR("GarminConnectUserID"))
                    End If
                    My.Settings.GarminConnectUsername = strGarminUserID
                End If
                oDR.Close()
            End If

            oCM.Dispose()
            oCN.Close()
        End If

        oCN.Dispose()

    End Sub

    ''' <summary>
    ''' Writes the Garmin user ID into Settings as an upsert: a SELECT decides between an UPDATE and
    ''' an INSERT, and afterwards the same value goes to My.Settings.
    ''' </summary>
    Public Sub SaveSettings(ByVal strConn As String, ByVal strGarminUserID As String)

        If Len(strConn) = 0 Then Exit Sub

        Dim oCN As System.Data.OleDb.OleDbConnection = New System.Data.OleDb.OleDbConnection()

        oCN.ConnectionString = strConn
        oCN.Open()

        If oCN.State = ConnectionState.Open Then
            Dim oCM As New System.Data.OleDb.OleDbCommand()
            Dim oDR As System.Data.OleDb.OleDbDataReader

            oCM.Connection = oCN
            oCM.CommandText = "SELECT * FROM Settings"
            oDR = oCM.ExecuteReader()

            If oDR.IsClosed = False Then
                If oDR.HasRows = True Then
                    ' The UPDATE has no WHERE clause, so it sets the column on every existing row.
                    oCM.CommandText = "UPDATE Settings SET GarminConnectUserID = ?"
                Else
                    oCM.CommandText = "INSERT INTO Settings (GarminConnectUserID) VALUES (?)"
                End If
                ' OleDb binds ? placeholders by position, so the parameter's name is only a label.
                ' Nothing is sent as an empty string, while My.Settings later receives the
                ' original Nothing.
                oCM.Parameters.AddWithValue("@GarminConnectUserID", If(strGarminUserID, ""))
                ' The reader is closed before ExecuteNonQuery because the connection cannot run
                ' another command while a reader is open on it.
                oDR.Close()
            End If

            oCM.ExecuteNonQuery()
            oCM.Dispose()
            oCN.Close()
            My.Settings.GarminConnectUsername = strGarminUserID
        End If

        oCN.Dispose()

    End Sub

    ''' <summary>
    ''' Sets Status on the WebService rows that match an activity ID and returns how many rows
    ''' changed. It returns 0 for an empty connection string, and also when the update throws, after
    ''' showing the error in a message box.
    ''' </summary>
    Public Function SetActivityStatus(ByVal strConn As String, ByVal strActivityID As String, ByVal intStatus As Integer) As Integer
        Dim oCN As System.Data.OleDb.OleDbConnection
        Dim oCM As System.Data.OleDb.OleDbCommand

        SetActivityStatus = 0

        If Len(strConn) = 0 Then Exit Function

        oCN = New System.Data.OleDb.OleDbConnection()

        oCN.ConnectionString = strConn
        oCN.Open()

        If oCN.State = ConnectionState.Open Then

            oCM = New System.Data.OleDb.OleDbCommand()

            oCM.Connection = oCN

            ' intStatus is an Integer, so its digits are written straight into the SQL text. The
            ' activity ID goes through the positional ? parameter, with Nothing sent as an empty
            ' string.
            oCM.CommandText = "UPDATE WebService SET Status = " & intStatus & " WHERE ActivityID = ?"
            oCM.Parameters.AddWithValue("@ActivityID", If(strActivityID, ""))
            Try
                ' ExecuteNonQuery returns the number of rows updated, which is 0 when no row has
                ' that ActivityID.
                SetActivityStatus = oCM.ExecuteNonQuery
            Catch ex As Exception
                MsgBox(ex.Message, MsgBoxStyle.Exclamation, "SetStatus")
            End Try

            oCM.Dispose()
            oCN.Close()
        End If

        oCN.Dispose()

    End Function


    ''' <summary>
    ''' Opens a link with the program the system associates with it. Mono 6 no longer hands a web
    ''' address to the desktop's opener and throws instead, so there xdg-open gets it.
    ''' </summary>
    Public Sub OpenLink(ByVal strUrl As String)
        Try
            System.Diagnostics.Process.Start(strUrl)
        Catch ex As System.ComponentModel.Win32Exception
            ' The fallback passes the link as an argument to xdg-open; if that start also fails,
            ' its exception goes to the caller.
            System.Diagnostics.Process.Start("xdg-open", strUrl)
        End Try
    End Sub

    End Module
