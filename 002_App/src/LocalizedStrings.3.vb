Option Strict Off
Option Explicit On

Partial Friend Class LocalizedStrings

    ''' <summary>
    ''' Each property is read-only and resolves its entry again on every access. Nothing is cached
    ''' here, so a caller that needs the same text across a culture change should keep the returned
    ''' string itself.
    ''' </summary>
    Friend Shared ReadOnly Property ResourceText829() As String
        Get
            ' The resource name is not a literal but comes from StringTable for this number. The
            ' number has to stay paired with the name of the matching entry in the embedded
            ' resources, because changing it points this property at whatever name StringTable
            ' gives for the new number.
            Return ResourceManager.GetString(StringTable.GetString(179504), _resourceCulture)
        End Get
    End Property

    ''' <summary>
    ''' Members are kept in text order of their names, not numeric order, so ResourceText83 sits
    ''' between ResourceText829 and ResourceText830. A new entry goes at its sorted place.
    ''' </summary>
    Friend Shared ReadOnly Property ResourceText83() As String
        Get
            ' The numbers passed to StringTable rise through the file in the same order as the
            ' members, for example 179504 for ResourceText829, then 179513 here, then 179520 for
            ' ResourceText830.
            Return ResourceManager.GetString(StringTable.GetString(179513), _resourceCulture)
        End Get
    End Property

    ''' <summary>
    ''' ResourceText830 follows ResourceText83 in text order. Its number, 179520, is 7 above 179513.
    ''' From here to ResourceText839 each number is 9 above the one before, ending at 179601.
    ''' </summary>
    Friend Shared ReadOnly Property ResourceText830() As String
        Get
            ' With a culture argument, ResourceManager.GetString looks in that culture's resources
            ' first, then in its parent cultures, then in the neutral resources. It returns
            ' Nothing when none of them holds the name, so callers should allow for a Nothing
            ' result rather than assume text comes back.
            Return ResourceManager.GetString(StringTable.GetString(179520), _resourceCulture)
        End Get
    End Property

    ''' <summary>
    ''' No fixed offset links the number in a property name to the number passed to StringTable.
    ''' ResourceText83 passes 179513, ResourceText830 passes 179520 and ResourceText831 passes
    ''' 179529, so neither can be worked out from the other and both must be checked by hand.
    ''' </summary>
    Friend Shared ReadOnly Property ResourceText831() As String
        Get
            ' When _resourceCulture is Nothing, GetString uses the calling thread's
            ' CurrentUICulture at the moment of the read. Two threads with different UI cultures
            ' can therefore get different text from this same property.
            Return ResourceManager.GetString(StringTable.GetString(179529), _resourceCulture)
        End Get
    End Property

    ''' <summary>
    ''' Renaming a property changes only what callers write. The lookup uses nothing from the
    ''' property name, only the number passed below, so a rename leaves the returned text as it was.
    ''' </summary>
    Friend Shared ReadOnly Property ResourceText832() As String
        Get
            ' StringTable.GetString runs first because its result is the argument. If it throws,
            ' the resource lookup never happens, and since the getter has no handler, the
            ' exception goes straight to the code reading the property.
            Return ResourceManager.GetString(StringTable.GetString(179538), _resourceCulture)
        End Get
    End Property

    ''' <summary>
    ''' A new property copied from this one needs both its name and its number changed. Two
    ''' properties passing the same number would fetch the same entry and return identical text.
    ''' </summary>
    Friend Shared ReadOnly Property ResourceText833() As String
        Get
            ' If StringTable.GetString returned Nothing here, ResourceManager.GetString would
            ' throw ArgumentNullException instead of returning Nothing. A missing name therefore
            ' fails with an exception, while a name with no matching entry quietly yields Nothing.
            Return ResourceManager.GetString(StringTable.GetString(179547), _resourceCulture)
        End Get
    End Property

    ''' <summary>
    ''' Shared lets callers read LocalizedStrings.ResourceText834 without an instance, and Friend
    ''' limits that to code in the same assembly.
    ''' </summary>
    Friend Shared ReadOnly Property ResourceText834() As String
        Get
            ' GetString throws InvalidOperationException when the named entry exists but holds
            ' something other than a string. Every name StringTable gives for these numbers has to
            ' point at a string entry.
            Return ResourceManager.GetString(StringTable.GetString(179556), _resourceCulture)
        End Get
    End Property

    ''' <summary>
    ''' If no resource set can be found for the culture or for the neutral resources at all, the
    ''' lookup throws MissingManifestResourceException rather than returning Nothing. Each getter
    ''' here makes the same call, so all of them fail that way together.
    ''' </summary>
    Friend Shared ReadOnly Property ResourceText835() As String
        Get
            ' ResourceManager keeps the resource sets it has loaded for each culture. Repeated
            ' reads of this property mostly repeat the StringTable call and a name lookup, not a
            ' fresh load of the resources.
            Return ResourceManager.GetString(StringTable.GetString(179565), _resourceCulture)
        End Get
    End Property

    ''' <summary>
    ''' The getter writes no field and keeps nothing between calls, so reads from several threads
    ''' share no state through it.
    ''' </summary>
    Friend Shared ReadOnly Property ResourceText836() As String
        Get
            ' GetString already returns String, matching the property type, so Option Strict Off
            ' adds no late-bound conversion on this line.
            Return ResourceManager.GetString(StringTable.GetString(179574), _resourceCulture)
        End Get
    End Property

    ''' <summary>
    ''' The culture is passed on every call instead of being fixed once. If _resourceCulture changes
    ''' between two reads, the second read uses the new culture, and nothing here needs resetting.
    ''' </summary>
    Friend Shared ReadOnly Property ResourceText837() As String
        Get
            Return ResourceManager.GetString(StringTable.GetString(179583), _resourceCulture)
        End Get
    End Property

    ''' <summary>
    ''' Member order has no effect at run time. The text ordering only makes an entry easy to find,
    ''' so a misplaced member still works but breaks the pattern readers rely on.
    ''' </summary>
    Friend Shared ReadOnly Property ResourceText838() As String
        Get
            Return ResourceManager.GetString(StringTable.GetString(179592), _resourceCulture)
        End Get
    End Property

    ''' <summary>
    ''' ResourceText839 closes the 83x run, so the next member in text order is ResourceText84, not
    ''' ResourceText840.
    ''' </summary>
    Friend Shared ReadOnly Property ResourceText839() As String
        Get
            Return ResourceManager.GetString(StringTable.GetString(179601), _resourceCulture)
        End Get
    End Property

    ''' <summary>
    ''' ResourceText84 takes 179610, 9 above 179601, and ResourceText840 then takes 179617, only 7
    ''' above. The same pattern of a step of 9 into a two-digit name and a step of 7 out of it
    ''' repeats at 85, 86, 87, 88, 89, 91, 92 and 93.
    ''' </summary>
    Friend Shared ReadOnly Property ResourceText84() As String
        Get
            Return ResourceManager.GetString(StringTable.GetString(179610), _resourceCulture)
        End Get
    End Property

    ''' <summary>
    ''' After the step of 7, the 84x run returns to steps of 9. For example, 179617 plus nine steps
    ''' of 9 gives 179698 at ResourceText849.
    ''' </summary>
    Friend Shared ReadOnly Property ResourceText840() As String
        Get
            Return ResourceManager.GetString(StringTable.GetString(179617), _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property ResourceText841() As String
        Get
            Return ResourceManager.GetString(StringTable.GetString(179626), _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property ResourceText842() As String
        Get
            Return ResourceManager.GetString(StringTable.GetString(179635), _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property ResourceText843() As String
        Get
            Return ResourceManager.GetString(StringTable.GetString(179644), _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property ResourceText844() As String
        Get
            Return ResourceManager.GetString(StringTable.GetString(179653), _resourceCulture)
        End Get
    End Property

    ''' <summary>
    ''' If a property returns Nothing at run time, check two things. First, that its number still
    ''' maps in StringTable to a name. Second, that the name exists in the neutral resources, since
    ''' every culture lookup ends there.
    ''' </summary>
    Friend Shared ReadOnly Property ResourceText845() As String
        Get
            Return ResourceManager.GetString(StringTable.GetString(179662), _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property ResourceText846() As String
        Get
            Return ResourceManager.GetString(StringTable.GetString(179671), _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property ResourceText847() As String
        Get
            Return ResourceManager.GetString(StringTable.GetString(179680), _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property ResourceText848() As String
        Get
            Return ResourceManager.GetString(StringTable.GetString(179689), _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property ResourceText849() As String
        Get
            Return ResourceManager.GetString(StringTable.GetString(179698), _resourceCulture)
        End Get
    End Property

    ''' <summary>
    ''' "ResourceText85" sorts after "ResourceText849" because the first differing character after
    ''' "ResourceText8" is 5 against 4. It sorts before "ResourceText850" because it is a prefix of
    ''' that name.
    ''' </summary>
    Friend Shared ReadOnly Property ResourceText85() As String
        Get
            ' Worked through the numbers: ResourceText849 passes 179698, this passes 179707 (9
            ' more), and ResourceText850 passes 179714 (7 more).
            Return ResourceManager.GetString(StringTable.GetString(179707), _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property ResourceText850() As String
        Get
            Return ResourceManager.GetString(StringTable.GetString(179714), _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property ResourceText851() As String
        Get
            Return ResourceManager.GetString(StringTable.GetString(179723), _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property ResourceText852() As String
        Get
            Return ResourceManager.GetString(StringTable.GetString(179732), _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property ResourceText853() As String
        Get
            Return ResourceManager.GetString(StringTable.GetString(179741), _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property ResourceText854() As String
        Get
            Return ResourceManager.GetString(StringTable.GetString(179750), _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property ResourceText855() As String
        Get
            Return ResourceManager.GetString(StringTable.GetString(179759), _resourceCulture)
        End Get
    End Property

    ''' <summary>
    ''' Within each run of three-digit names the step stays 9. ResourceText850 at 179714 plus six
    ''' steps of 9 gives 179768 here at ResourceText856.
    ''' </summary>
    Friend Shared ReadOnly Property ResourceText856() As String
        Get
            Return ResourceManager.GetString(StringTable.GetString(179768), _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property ResourceText857() As String
        Get
            Return ResourceManager.GetString(StringTable.GetString(179777), _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property ResourceText858() As String
        Get
            Return ResourceManager.GetString(StringTable.GetString(179786), _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property ResourceText859() As String
        Get
            Return ResourceManager.GetString(StringTable.GetString(179795), _resourceCulture)
        End Get
    End Property

    ''' <summary>
    ''' ResourceText86 sits between ResourceText859 and ResourceText860. It passes 179804, 9 above
    ''' 179795, and ResourceText860 follows at 179811, 7 above.
    ''' </summary>
    Friend Shared ReadOnly Property ResourceText86() As String
        Get
            Return ResourceManager.GetString(StringTable.GetString(179804), _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property ResourceText860() As String
        Get
            Return ResourceManager.GetString(StringTable.GetString(179811), _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property ResourceText861() As String
        Get
            Return ResourceManager.GetString(StringTable.GetString(179820), _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property ResourceText862() As String
        Get
            Return ResourceManager.GetString(StringTable.GetString(179829), _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property ResourceText863() As String
        Get
            Return ResourceManager.GetString(StringTable.GetString(179838), _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property ResourceText864() As String
        Get
            Return ResourceManager.GetString(StringTable.GetString(179847), _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property ResourceText865() As String
        Get
            Return ResourceManager.GetString(StringTable.GetString(179856), _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property ResourceText866() As String
        Get
            Return ResourceManager.GetString(StringTable.GetString(179865), _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property ResourceText867() As String
        Get
            Return ResourceManager.GetString(StringTable.GetString(179874), _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property ResourceText868() As String
        Get
            Return ResourceManager.GetString(StringTable.GetString(179883), _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property ResourceText869() As String
        Get
            Return ResourceManager.GetString(StringTable.GetString(179892), _resourceCulture)
        End Get
    End Property

    ''' <summary>
    ''' ResourceText87 passes 179901, and ResourceText870 follows at 179908. A new property placed
    ''' between them would need a number StringTable actually maps, not one chosen to fit the gap.
    ''' </summary>
    Friend Shared ReadOnly Property ResourceText87() As String
        Get
            Return ResourceManager.GetString(StringTable.GetString(179901), _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property ResourceText870() As String
        Get
            Return ResourceManager.GetString(StringTable.GetString(179908), _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property ResourceText871() As String
        Get
            Return ResourceManager.GetString(StringTable.GetString(179917), _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property ResourceText872() As String
        Get
            Return ResourceManager.GetString(StringTable.GetString(179926), _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property ResourceText873() As String
        Get
            Return ResourceManager.GetString(StringTable.GetString(179935), _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property ResourceText874() As String
        Get
            Return ResourceManager.GetString(StringTable.GetString(179944), _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property ResourceText875() As String
        Get
            Return ResourceManager.GetString(StringTable.GetString(179953), _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property ResourceText876() As String
        Get
            Return ResourceManager.GetString(StringTable.GetString(179962), _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property ResourceText877() As String
        Get
            Return ResourceManager.GetString(StringTable.GetString(179971), _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property ResourceText878() As String
        Get
            Return ResourceManager.GetString(StringTable.GetString(179980), _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property ResourceText879() As String
        Get
            Return ResourceManager.GetString(StringTable.GetString(179989), _resourceCulture)
        End Get
    End Property

    ''' <summary>
    ''' ResourceText88 passes 179998, 9 above 179989 at ResourceText879.
    ''' </summary>
    Friend Shared ReadOnly Property ResourceText88() As String
        Get
            Return ResourceManager.GetString(StringTable.GetString(179998), _resourceCulture)
        End Get
    End Property

    ''' <summary>
    ''' ResourceText880 passes 180005, 7 above 179998. The numbers cross 180000 here with the same
    ''' step pattern and no change in how the call is made.
    ''' </summary>
    Friend Shared ReadOnly Property ResourceText880() As String
        Get
            Return ResourceManager.GetString(StringTable.GetString(180005), _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property ResourceText881() As String
        Get
            Return ResourceManager.GetString(StringTable.GetString(180014), _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property ResourceText882() As String
        Get
            Return ResourceManager.GetString(StringTable.GetString(180023), _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property ResourceText883() As String
        Get
            Return ResourceManager.GetString(StringTable.GetString(180032), _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property ResourceText884() As String
        Get
            Return ResourceManager.GetString(StringTable.GetString(180041), _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property ResourceText885() As String
        Get
            Return ResourceManager.GetString(StringTable.GetString(180050), _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property ResourceText886() As String
        Get
            Return ResourceManager.GetString(StringTable.GetString(180059), _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property ResourceText887() As String
        Get
            Return ResourceManager.GetString(StringTable.GetString(180068), _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property ResourceText888() As String
        Get
            Return ResourceManager.GetString(StringTable.GetString(180077), _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property ResourceText889() As String
        Get
            Return ResourceManager.GetString(StringTable.GetString(180086), _resourceCulture)
        End Get
    End Property

    ''' <summary>
    ''' ResourceText89 passes 180095, and ResourceText890 follows at 180102, keeping the step of 7
    ''' after a two-digit name.
    ''' </summary>
    Friend Shared ReadOnly Property ResourceText89() As String
        Get
            Return ResourceManager.GetString(StringTable.GetString(180095), _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property ResourceText890() As String
        Get
            Return ResourceManager.GetString(StringTable.GetString(180102), _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property ResourceText891() As String
        Get
            Return ResourceManager.GetString(StringTable.GetString(180111), _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property ResourceText892() As String
        Get
            Return ResourceManager.GetString(StringTable.GetString(180120), _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property ResourceText893() As String
        Get
            Return ResourceManager.GetString(StringTable.GetString(180129), _resourceCulture)
        End Get
    End Property

    ''' <summary>
    ''' The getters differ only in name and number. Checking a new entry means confirming that its
    ''' number sits in order between its neighbours, for example 180129 and 180147 around 180138
    ''' here.
    ''' </summary>
    Friend Shared ReadOnly Property ResourceText894() As String
        Get
            Return ResourceManager.GetString(StringTable.GetString(180138), _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property ResourceText895() As String
        Get
            Return ResourceManager.GetString(StringTable.GetString(180147), _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property ResourceText896() As String
        Get
            Return ResourceManager.GetString(StringTable.GetString(180156), _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property ResourceText897() As String
        Get
            Return ResourceManager.GetString(StringTable.GetString(180165), _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property ResourceText898() As String
        Get
            Return ResourceManager.GetString(StringTable.GetString(180174), _resourceCulture)
        End Get
    End Property

    ''' <summary>
    ''' ResourceText899 passes 180183, the last number of the 89x run. The next member in text order
    ''' is the one-digit ResourceText9.
    ''' </summary>
    Friend Shared ReadOnly Property ResourceText899() As String
        Get
            Return ResourceManager.GetString(StringTable.GetString(180183), _resourceCulture)
        End Get
    End Property

    ''' <summary>
    ''' The same text ordering puts ResourceText9 after ResourceText899 and before ResourceText90.
    ''' </summary>
    Friend Shared ReadOnly Property ResourceText9() As String
        Get
            ' ResourceText9 passes 180192, 9 above 180183. ResourceText90 then passes 180197, only
            ' 5 above, the one step of 5 in this file.
            Return ResourceManager.GetString(StringTable.GetString(180192), _resourceCulture)
        End Get
    End Property

    ''' <summary>
    ''' "ResourceText90" sorts after "ResourceText9" because it extends that name, and before
    ''' "ResourceText900" for the same reason.
    ''' </summary>
    Friend Shared ReadOnly Property ResourceText90() As String
        Get
            Return ResourceManager.GetString(StringTable.GetString(180197), _resourceCulture)
        End Get
    End Property

    ''' <summary>
    ''' ResourceText900 passes 180204, 7 above 180197. The 90x run then climbs in steps of 9 to
    ''' 180285 at ResourceText909.
    ''' </summary>
    Friend Shared ReadOnly Property ResourceText900() As String
        Get
            Return ResourceManager.GetString(StringTable.GetString(180204), _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property ResourceText901() As String
        Get
            Return ResourceManager.GetString(StringTable.GetString(180213), _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property ResourceText902() As String
        Get
            Return ResourceManager.GetString(StringTable.GetString(180222), _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property ResourceText903() As String
        Get
            Return ResourceManager.GetString(StringTable.GetString(180231), _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property ResourceText904() As String
        Get
            Return ResourceManager.GetString(StringTable.GetString(180240), _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property ResourceText905() As String
        Get
            Return ResourceManager.GetString(StringTable.GetString(180249), _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property ResourceText906() As String
        Get
            Return ResourceManager.GetString(StringTable.GetString(180258), _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property ResourceText907() As String
        Get
            Return ResourceManager.GetString(StringTable.GetString(180267), _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property ResourceText908() As String
        Get
            Return ResourceManager.GetString(StringTable.GetString(180276), _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property ResourceText909() As String
        Get
            Return ResourceManager.GetString(StringTable.GetString(180285), _resourceCulture)
        End Get
    End Property

    ''' <summary>
    ''' ResourceText91 passes 180294, 9 above 180285, and ResourceText910 follows at 180301, 7
    ''' above.
    ''' </summary>
    Friend Shared ReadOnly Property ResourceText91() As String
        Get
            Return ResourceManager.GetString(StringTable.GetString(180294), _resourceCulture)
        End Get
    End Property

    ''' <summary>
    ''' The 91x run starts at 180301. Nine steps of 9 add 81, giving 180382 at ResourceText919.
    ''' </summary>
    Friend Shared ReadOnly Property ResourceText910() As String
        Get
            Return ResourceManager.GetString(StringTable.GetString(180301), _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property ResourceText911() As String
        Get
            Return ResourceManager.GetString(StringTable.GetString(180310), _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property ResourceText912() As String
        Get
            Return ResourceManager.GetString(StringTable.GetString(180319), _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property ResourceText913() As String
        Get
            Return ResourceManager.GetString(StringTable.GetString(180328), _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property ResourceText914() As String
        Get
            Return ResourceManager.GetString(StringTable.GetString(180337), _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property ResourceText915() As String
        Get
            Return ResourceManager.GetString(StringTable.GetString(180346), _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property ResourceText916() As String
        Get
            Return ResourceManager.GetString(StringTable.GetString(180355), _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property ResourceText917() As String
        Get
            Return ResourceManager.GetString(StringTable.GetString(180364), _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property ResourceText918() As String
        Get
            Return ResourceManager.GetString(StringTable.GetString(180373), _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property ResourceText919() As String
        Get
            Return ResourceManager.GetString(StringTable.GetString(180382), _resourceCulture)
        End Get
    End Property

    ''' <summary>
    ''' ResourceText92 passes 180391 between 180382 and 180398, following the same 9-then-7 pattern
    ''' as ResourceText91.
    ''' </summary>
    Friend Shared ReadOnly Property ResourceText92() As String
        Get
            Return ResourceManager.GetString(StringTable.GetString(180391), _resourceCulture)
        End Get
    End Property

    ''' <summary>
    ''' ResourceText920 starts its run at 180398, and nine steps of 9 reach 180479 at
    ''' ResourceText929.
    ''' </summary>
    Friend Shared ReadOnly Property ResourceText920() As String
        Get
            Return ResourceManager.GetString(StringTable.GetString(180398), _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property ResourceText921() As String
        Get
            Return ResourceManager.GetString(StringTable.GetString(180407), _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property ResourceText922() As String
        Get
            Return ResourceManager.GetString(StringTable.GetString(180416), _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property ResourceText923() As String
        Get
            Return ResourceManager.GetString(StringTable.GetString(180425), _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property ResourceText924() As String
        Get
            Return ResourceManager.GetString(StringTable.GetString(180434), _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property ResourceText925() As String
        Get
            Return ResourceManager.GetString(StringTable.GetString(180443), _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property ResourceText926() As String
        Get
            Return ResourceManager.GetString(StringTable.GetString(180452), _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property ResourceText927() As String
        Get
            Return ResourceManager.GetString(StringTable.GetString(180461), _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property ResourceText928() As String
        Get
            Return ResourceManager.GetString(StringTable.GetString(180470), _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property ResourceText929() As String
        Get
            Return ResourceManager.GetString(StringTable.GetString(180479), _resourceCulture)
        End Get
    End Property

    ''' <summary>
    ''' ResourceText93 passes 180488, 9 above 180479, and ResourceText930 follows at 180495, 7
    ''' above.
    ''' </summary>
    Friend Shared ReadOnly Property ResourceText93() As String
        Get
            Return ResourceManager.GetString(StringTable.GetString(180488), _resourceCulture)
        End Get
    End Property

    ''' <summary>
    ''' From ResourceText930 at 180495, each following getter adds 9.
    ''' </summary>
    Friend Shared ReadOnly Property ResourceText930() As String
        Get
            Return ResourceManager.GetString(StringTable.GetString(180495), _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property ResourceText931() As String
        Get
            Return ResourceManager.GetString(StringTable.GetString(180504), _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property ResourceText932() As String
        Get
            Return ResourceManager.GetString(StringTable.GetString(180513), _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property ResourceText933() As String
        Get
            Return ResourceManager.GetString(StringTable.GetString(180522), _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property ResourceText934() As String
        Get
            Return ResourceManager.GetString(StringTable.GetString(180531), _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property ResourceText935() As String
        Get
            Return ResourceManager.GetString(StringTable.GetString(180540), _resourceCulture)
        End Get
    End Property

    ''' <summary>
    ''' ResourceText936 is reached by six steps of 9 from 180495: 180495 plus 54 gives 180549.
    ''' </summary>
    Friend Shared ReadOnly Property ResourceText936() As String
        Get
            ' The lookup here behaves like every getter above. It resolves the name through
            ' StringTable, then asks ResourceManager for that name in _resourceCulture, returning
            ' Nothing or throwing under the same conditions described for the earlier getters.
            Return ResourceManager.GetString(StringTable.GetString(180549), _resourceCulture)
        End Get
    End Property

End Class
