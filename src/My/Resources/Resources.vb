Namespace My.Resources
    Partial Module Resources

#Region " Strings "
        ''' <summary>
        ''' Each property here reads its text by key on every call, so a change to Culture or to the
        ''' thread's UI culture shows up on the next read. This file joins the generated Resources
        ''' module as a partial part and shares its ResourceManager and resourceCulture.
        ''' </summary>
        Friend ReadOnly Property strAccessDatabaseFilter() As String
            Get
                ' The key string must match the resource name exactly. Renaming the property
                ' leaves the key as it is. ResourceManager returns Nothing for a key it cannot
                ' find, so a missing entry becomes an empty label or Nothing, not an error here.
                Return ResourceManager.GetString("strAccessDatabaseFilter", resourceCulture)
            End Get
        End Property
        ''' <summary>
        ''' The lookup falls back through parent cultures. With resourceCulture set to de-CH, it
        ''' tries de-CH, then de, then the neutral resources. A satellite assembly that translates
        ''' only some keys still yields text for the rest.
        ''' </summary>
        Friend ReadOnly Property strAddCompetition() As String
            Get
                ' When resourceCulture is Nothing, GetString uses the calling thread's
                ' CurrentUICulture. Two threads with different UI cultures can therefore get
                ' different text from the same property at the same moment.
                Return ResourceManager.GetString("strAddCompetition", resourceCulture)
            End Get
        End Property
        Friend ReadOnly Property strAddNewTrainingOrCompetition() As String
            Get
                ' ResourceManager matches keys case-sensitively unless its IgnoreCase flag is set.
                ' A resource whose name differs from this literal only in letter case is not
                ' found.
                Return ResourceManager.GetString("strAddNewTrainingOrCompetition", resourceCulture)
            End Get
        End Property
        Friend ReadOnly Property strAddShoes() As String
            Get
                Return ResourceManager.GetString("strAddShoes", resourceCulture)
            End Get
        End Property
        Friend ReadOnly Property strAllTypes() As String
            Get
                ' A caller that stores the returned string in a field keeps the old language after
                ' a culture switch. Reading the property again is what picks up the new culture.
                Return ResourceManager.GetString("strAllTypes", resourceCulture)
            End Get
        End Property
        Friend ReadOnly Property strBackupDatabase() As String
            Get
                ' GetString returns Nothing only when the key is absent. If the entry under this
                ' key holds a non-string object, such as an image, it throws
                ' InvalidOperationException instead.
                Return ResourceManager.GetString("strBackupDatabase", resourceCulture)
            End Get
        End Property
        Friend ReadOnly Property strCalculatePace() As String
            Get
                Return ResourceManager.GetString("strCalculatePace", resourceCulture)
            End Get
        End Property
        Friend ReadOnly Property strCalculateTime() As String
            Get
                Return ResourceManager.GetString("strCalculateTime", resourceCulture)
            End Get
        End Property
        Friend ReadOnly Property strCalculator() As String
            Get
                ' If no resource set can be found, not even for the neutral culture, GetString
                ' throws MissingManifestResourceException. That failure surfaces on the first
                ' property read, not when the module is first touched.
                Return ResourceManager.GetString("strCalculator", resourceCulture)
            End Get
        End Property
        Friend ReadOnly Property strCancel() As String
            Get
                ' These members are Friend, so only code in the same assembly can read them.
                ' Another project that needs the same text must carry its own resource entries.
                Return ResourceManager.GetString("strCancel", resourceCulture)
            End Get
        End Property
        Friend ReadOnly Property strChart() As String
            Get
                Return ResourceManager.GetString("strChart", resourceCulture)
            End Get
        End Property
        Friend ReadOnly Property strChartDistance() As String
            Get
                Return ResourceManager.GetString("strChartDistance", resourceCulture)
            End Get
        End Property
        Friend ReadOnly Property strComment() As String
            Get
                ' The stored text is returned unchanged, with no trimming or formatting here. Any
                ' placeholders, line breaks or mnemonic markers in the resource reach the caller
                ' as written.
                Return ResourceManager.GetString("strComment", resourceCulture)
            End Get
        End Property
        Friend ReadOnly Property strCompetition() As String
            Get
                Return ResourceManager.GetString("strCompetition", resourceCulture)
            End Get
        End Property
        Friend ReadOnly Property strCountry() As String
            Get
                Return ResourceManager.GetString("strCountry", resourceCulture)
            End Get
        End Property
        Friend ReadOnly Property strCreateNewDatabase() As String
            Get
                Return ResourceManager.GetString("strCreateNewDatabase", resourceCulture)
            End Get
        End Property
        Friend ReadOnly Property strDate() As String
            Get
                Return ResourceManager.GetString("strDate", resourceCulture)
            End Get
        End Property
        Friend ReadOnly Property strDecoration() As String
            Get
                ' This key and strDecorations are separate entries. Each is translated on its own,
                ' and no plural form is derived from the singular one.
                Return ResourceManager.GetString("strDecoration", resourceCulture)
            End Get
        End Property
        Friend ReadOnly Property strDecorations() As String
            Get
                Return ResourceManager.GetString("strDecorations", resourceCulture)
            End Get
        End Property
        Friend ReadOnly Property strDelete() As String
            Get
                Return ResourceManager.GetString("strDelete", resourceCulture)
            End Get
        End Property
        Friend ReadOnly Property strDeletePrompt() As String
            Get
                ' If this prompt's stored text contains format placeholders, filling them is up to
                ' the caller. This property only passes the text through.
                Return ResourceManager.GetString("strDeletePrompt", resourceCulture)
            End Get
        End Property
        Friend ReadOnly Property strDescription() As String
            Get
                Return ResourceManager.GetString("strDescription", resourceCulture)
            End Get
        End Property
        Friend ReadOnly Property strDistance() As String
            Get
                Return ResourceManager.GetString("strDistance", resourceCulture)
            End Get
        End Property
        Friend ReadOnly Property strEdit() As String
            Get
                Return ResourceManager.GetString("strEdit", resourceCulture)
            End Get
        End Property
        Friend ReadOnly Property strEditCompetition() As String
            Get
                ' Each property reads its own key only. Changing one entry's text in a culture's
                ' resources leaves every other property's result as it was.
                Return ResourceManager.GetString("strEditCompetition", resourceCulture)
            End Get
        End Property

        ''' <summary>
        ''' A resource added to the resx under a name already declared in this file makes the two
        ''' partial parts declare the same member twice, and the project fails to compile.
        ''' </summary>
        Friend ReadOnly Property strEnterCompetitionName() As String
            Get
                Return ResourceManager.GetString("strEnterCompetitionName", resourceCulture)
            End Get
        End Property
        Friend ReadOnly Property strExit() As String
            Get
                Return ResourceManager.GetString("strExit", resourceCulture)
            End Get
        End Property
        ''' <summary>
        ''' These keys keep their names as they stand in the resource file. The property name and
        ''' the key must stay identical, or the lookup returns Nothing.
        ''' </summary>
        Friend ReadOnly Property String12() As String
            Get
                ' Only the key string decides which text comes back. The order of properties in
                ' this region and the gaps in the numbering have no effect on lookup.
                Return ResourceManager.GetString("String12", resourceCulture)
            End Get
        End Property
        Friend ReadOnly Property String17() As String
            Get
                Return ResourceManager.GetString("String17", resourceCulture)
            End Get
        End Property
        Friend ReadOnly Property String28() As String
            Get
                Return ResourceManager.GetString("String28", resourceCulture)
            End Get
        End Property
        Friend ReadOnly Property String29() As String
            Get
                ' These numbered properties follow the same rule as the rest. Each call does its
                ' own lookup with resourceCulture and falls back to the neutral text when a
                ' culture lacks the key.
                Return ResourceManager.GetString("String29", resourceCulture)
            End Get
        End Property
        Friend ReadOnly Property String30() As String
            Get
                Return ResourceManager.GetString("String30", resourceCulture)
            End Get
        End Property
        Friend ReadOnly Property String34() As String
            Get
                Return ResourceManager.GetString("String34", resourceCulture)
            End Get
        End Property
        Friend ReadOnly Property String35() As String
            Get
                Return ResourceManager.GetString("String35", resourceCulture)
            End Get
        End Property
        Friend ReadOnly Property String42() As String
            Get
                ' Renaming this key means changing both this literal and the entry in every
                ' culture's resource file. Any culture left with the old name falls back to a
                ' parent culture that has the new one, or returns Nothing.
                Return ResourceManager.GetString("String42", resourceCulture)
            End Get
        End Property
        Friend ReadOnly Property strLatestUseDate() As String
            Get
                Return ResourceManager.GetString("strLatestUseDate", resourceCulture)
            End Get
        End Property
        Friend ReadOnly Property strLength() As String
            Get
                Return ResourceManager.GetString("strLength", resourceCulture)
            End Get
        End Property
        Friend ReadOnly Property strLink() As String
            Get
                Return ResourceManager.GetString("strLink", resourceCulture)
            End Get
        End Property
        Friend ReadOnly Property strName() As String
            Get
                Return ResourceManager.GetString("strName", resourceCulture)
            End Get
        End Property
        Friend ReadOnly Property strNewAim() As String
            Get
                Return ResourceManager.GetString("strNewAim", resourceCulture)
            End Get
        End Property
        Friend ReadOnly Property strNewRace() As String
            Get
                Return ResourceManager.GetString("strNewRace", resourceCulture)
            End Get
        End Property
        Friend ReadOnly Property strNewRoute() As String
            Get
                Return ResourceManager.GetString("strNewRoute", resourceCulture)
            End Get
        End Property
        Friend ReadOnly Property strNoDelete() As String
            Get
                Return ResourceManager.GetString("strNoDelete", resourceCulture)
            End Get
        End Property
        Friend ReadOnly Property strNumber() As String
            Get
                Return ResourceManager.GetString("strNumber", resourceCulture)
            End Get
        End Property
        ''' <summary>
        ''' A caller that tests only with Is Nothing catches a missing key. It does not catch an
        ''' entry that is present but whose stored text is empty.
        ''' </summary>
        Friend ReadOnly Property strOK() As String
            Get
                Return ResourceManager.GetString("strOK", resourceCulture)
            End Get
        End Property
        Friend ReadOnly Property strOpen() As String
            Get
                Return ResourceManager.GetString("strOpen", resourceCulture)
            End Get
        End Property
        Friend ReadOnly Property strOrganizer() As String
            Get
                Return ResourceManager.GetString("strOrganizer", resourceCulture)
            End Get
        End Property
        Friend ReadOnly Property strPace() As String
            Get
                Return ResourceManager.GetString("strPace", resourceCulture)
            End Get
        End Property
        Friend ReadOnly Property strPlace() As String
            Get
                ' There is no setter, so callers cannot change this text at run time. It changes
                ' only through the resource files or through the culture used for the lookup.
                Return ResourceManager.GetString("strPlace", resourceCulture)
            End Get
        End Property
        Friend ReadOnly Property strPreview() As String
            Get
                Return ResourceManager.GetString("strPreview", resourceCulture)
            End Get
        End Property
        Friend ReadOnly Property strPrint() As String
            Get
                Return ResourceManager.GetString("strPrint", resourceCulture)
            End Get
        End Property
        Friend ReadOnly Property strRaceCalendar() As String
            Get
                Return ResourceManager.GetString("strRaceCalendar", resourceCulture)
            End Get
        End Property
        Friend ReadOnly Property strRunning() As String
            Get
                Return ResourceManager.GetString("strRunning", resourceCulture)
            End Get
        End Property
        Friend ReadOnly Property strSelectCompetition() As String
            Get
                Return ResourceManager.GetString("strSelectCompetition", resourceCulture)
            End Get
        End Property
        Friend ReadOnly Property strSelectShoes() As String
            Get
                Return ResourceManager.GetString("strSelectShoes", resourceCulture)
            End Get
        End Property
        Friend ReadOnly Property strShoes() As String
            Get
                ' The first read for a given culture loads that culture's resource set, probing
                ' for its satellite assembly. Later reads for the same culture reuse the loaded
                ' set.
                Return ResourceManager.GetString("strShoes", resourceCulture)
            End Get
        End Property
        Friend ReadOnly Property strSpeed() As String
            Get
                Return ResourceManager.GetString("strSpeed", resourceCulture)
            End Get
        End Property
        Friend ReadOnly Property strStatistics() As String
            Get
                Return ResourceManager.GetString("strStatistics", resourceCulture)
            End Get
        End Property
        Friend ReadOnly Property strStatisticsMonth() As String
            Get
                Return ResourceManager.GetString("strStatisticsMonth", resourceCulture)
            End Get
        End Property
        Friend ReadOnly Property strStatisticsWeek() As String
            Get
                ' The statistics week, month and year entries share a name prefix, but the lookup
                ' compares whole keys. No entry is ever found from a prefix or a partial match.
                Return ResourceManager.GetString("strStatisticsWeek", resourceCulture)
            End Get
        End Property
        Friend ReadOnly Property strStatisticsYear() As String
            Get
                Return ResourceManager.GetString("strStatisticsYear", resourceCulture)
            End Get
        End Property
        Friend ReadOnly Property strTime() As String
            Get
                Return ResourceManager.GetString("strTime", resourceCulture)
            End Get
        End Property
        Friend ReadOnly Property strTitle() As String
            Get
                Return ResourceManager.GetString("strTitle", resourceCulture)
            End Get
        End Property
        Friend ReadOnly Property strTraining() As String
            Get
                ' Each Get block only reads, with no side effects. Calls in any order or any
                ' number return the same text as long as the culture and the loaded resources stay
                ' unchanged.
                Return ResourceManager.GetString("strTraining", resourceCulture)
            End Get
        End Property
        Friend ReadOnly Property strTrainingAims() As String
            Get
                Return ResourceManager.GetString("strTrainingAims", resourceCulture)
            End Get
        End Property
        Friend ReadOnly Property strType() As String
            Get
                Return ResourceManager.GetString("strType", resourceCulture)
            End Get
        End Property
        Friend ReadOnly Property strWeek() As String
            Get
                ' New entries added at the end of this region follow the same pattern. The
                ' property name and the literal key must be written identically, and the name must
                ' not clash with one the generated part declares.
                Return ResourceManager.GetString("strWeek", resourceCulture)
            End Get
        End Property
#End Region

    End Module
End Namespace
