''' <summary>
''' Marked as tool-generated, so hand edits here are lost whenever the resource builder regenerates
''' the class. DebuggerNonUserCode makes the debugger step over these members.
''' </summary>
<Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
 Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Resources.Tools.StronglyTypedResourceBuilder", "4.0.0.0")> _
Friend Class LocalizedStrings

    ''' <summary>
    ''' Shared and created once on first use by the ResourceManager getter. Every lookup in the
    ''' process then goes through this one manager.
    ''' </summary>
    Private Shared _resourceManager As Global.System.Resources.ResourceManager

    ''' <summary>
    ''' Shared across all threads, so setting it changes every later lookup in the process, not just
    ''' the caller's. When it is Nothing, lookups fall back to the calling thread's
    ''' CurrentUICulture.
    ''' </summary>
    Private Shared _resourceCulture As Global.System.Globalization.CultureInfo

    ''' <summary>
    ''' The class exposes only Shared members, so an instance is never needed to read a string.
    ''' </summary>
    Friend Sub New()
        ' MyBase.New runs only Object's constructor, so an instance carries no state of its own
        ' and neither sets nor resets the Shared fields. Because the constructor is Friend, only
        ' code in the same assembly can create one.
        MyBase.New()
    End Sub

    '<summary>
    '  Returns the cached ResourceManager instance used by this class.
    '</summary>
    <Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)> _
    Friend Shared ReadOnly Property ResourceManager() As Global.System.Resources.ResourceManager
        Get
            ' Lazy creation with no lock. Two threads reaching this check together can each build
            ' a manager, and the last assignment is the one kept.
            If Object.ReferenceEquals(_resourceManager, Nothing) Then
                ' The manager is built in a local and stored only after construction finishes, so
                ' the field holds either Nothing or a fully constructed manager.
                Dim temp As Global.System.Resources.ResourceManager = New Global.System.Resources.ResourceManager("", GetType(LocalizedStrings).Assembly)
                ' Assigning a reference is a single atomic write, so a thread reading the field
                ' sees either Nothing or a complete manager. Return reads the field again rather
                ' than temp, so a thread returns whichever manager is stored at that moment, which
                ' may be the one another thread built.
                _resourceManager = temp
            End If
            ' Later calls skip creation and reuse the same instance, so resource sets it has
            ' already loaded stay cached for the life of the process.
            Return _resourceManager
        End Get
    End Property

    '<summary>
    '  Overrides the current thread's CurrentUICulture property for all
    '  resource lookups using this strongly typed resource class.
    '</summary>
    <Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)> _
    Friend Shared Property Culture() As Global.System.Globalization.CultureInfo
        Get
            ' Returns only the stored override. Nothing here means "use CurrentUICulture", not
            ' "use the invariant culture".
            Return _resourceCulture
        End Get
        Set(ByVal value As Global.System.Globalization.CultureInfo)
            ' No validation or copy is made. The value takes effect on the next property read,
            ' because no looked-up string is cached in this class.
            _resourceCulture = value
        End Set
    End Property

    ''' <summary>
    ''' Each LocalizedString property does a fresh lookup on every read, so the result always
    ''' follows the current Culture value. It is not fixed at first access.
    ''' </summary>
    Friend Shared ReadOnly Property LocalizedString1() As String
        Get
            ' ResourceManager.GetString returns Nothing when no culture in the fallback chain
            ' holds the key. It throws MissingManifestResourceException when no resource set can
            ' be found at all. Callers must handle both cases.
            Return ResourceManager.GetString("", _resourceCulture)
        End Get
    End Property

    ''' <summary>
    ''' Properties are ordered by name as text, not by number: 1, 10, 100, 1000 through 1099, then
    ''' 11 and 110. Keep that order when adding entries so regeneration produces the same layout.
    ''' </summary>
    Friend Shared ReadOnly Property LocalizedString10() As String
        Get
            ' The getter goes through the ResourceManager property rather than the field. That
            ' way, even when this is the first string read in the process, the manager exists
            ' before GetString runs. Reading _resourceManager directly here would give a null
            ' reference on a fresh start.
            Return ResourceManager.GetString("", _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property LocalizedString100() As String
        Get
            ' With Culture set to a specific culture such as fr-CA, GetString searches the fr-CA
            ' resource set, then fr, then the neutral resources in this assembly, and returns the
            ' first match. A missing satellite for fr-CA therefore yields the fr or neutral text
            ' rather than an error.
            Return ResourceManager.GetString("", _resourceCulture)
        End Get
    End Property

    ''' <summary>
    ''' The instance expression ResourceManager is evaluated before the argument list. So the first
    ''' read of any property creates the manager, and only afterwards is the shared culture field
    ''' read. A Culture set on another thread between those two steps is still used by this call.
    ''' </summary>
    Friend Shared ReadOnly Property LocalizedString1000() As String
        Get
            ' GetString throws InvalidOperationException when the entry found under the key is not
            ' a string. A non-string entry in the resource file therefore surfaces here as an
            ' exception rather than as Nothing.
            Return ResourceManager.GetString("", _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property LocalizedString1001() As String
        Get
            ' The property keeps no state of its own. Two reads in a row can return different text
            ' if Culture, or the thread's CurrentUICulture while Culture is Nothing, changes
            ' between them.
            Return ResourceManager.GetString("", _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property LocalizedString1002() As String
        Get
            Return ResourceManager.GetString("", _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property LocalizedString1003() As String
        Get
            Return ResourceManager.GetString("", _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property LocalizedString1004() As String
        Get
            Return ResourceManager.GetString("", _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property LocalizedString1005() As String
        Get
            Return ResourceManager.GetString("", _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property LocalizedString1006() As String
        Get
            Return ResourceManager.GetString("", _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property LocalizedString1007() As String
        Get
            Return ResourceManager.GetString("", _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property LocalizedString1008() As String
        Get
            Return ResourceManager.GetString("", _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property LocalizedString1009() As String
        Get
            Return ResourceManager.GetString("", _resourceCulture)
        End Get
    End Property

    ''' <summary>
    ''' LocalizedString101 sits between 1009 and 1010 because names compare character by character.
    ''' "101" sorts after "1009", since "1" follows "0" at the fourth position, and before "1010",
    ''' since it is shorter with an equal prefix.
    ''' </summary>
    Friend Shared ReadOnly Property LocalizedString101() As String
        Get
            ' The string comes from the manager's cached resource set for the resolved culture.
            ' Repeated reads in one culture do not reload resources; only the first read in a
            ' culture not yet seen loads its resource set.
            Return ResourceManager.GetString("", _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property LocalizedString1010() As String
        Get
            ' Lookups use CurrentUICulture, not CurrentCulture. Changing only the thread's
            ' formatting culture, for dates or numbers, leaves the strings returned here
            ' unchanged.
            Return ResourceManager.GetString("", _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property LocalizedString1011() As String
        Get
            Return ResourceManager.GetString("", _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property LocalizedString1012() As String
        Get
            Return ResourceManager.GetString("", _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property LocalizedString1013() As String
        Get
            Return ResourceManager.GetString("", _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property LocalizedString1014() As String
        Get
            Return ResourceManager.GetString("", _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property LocalizedString1015() As String
        Get
            Return ResourceManager.GetString("", _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property LocalizedString1016() As String
        Get
            Return ResourceManager.GetString("", _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property LocalizedString1017() As String
        Get
            Return ResourceManager.GetString("", _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property LocalizedString1018() As String
        Get
            Return ResourceManager.GetString("", _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property LocalizedString1019() As String
        Get
            Return ResourceManager.GetString("", _resourceCulture)
        End Get
    End Property

    ''' <summary>
    ''' LocalizedString102 sits after 1019 and before 1020. Comparing "1019" with "102", the third
    ''' character is '1' against '2', so 1019 sorts first. "102" is a prefix of "1020", so it sorts
    ''' before it. The same comparison places 103 through 109 each just ahead of the matching 10x0
    ''' block.
    ''' </summary>
    Friend Shared ReadOnly Property LocalizedString102() As String
        Get
            ' The shared culture field is read without synchronization. A read that overlaps a
            ' Culture set on another thread gets either the old or the new value for this call,
            ' and either one is a culture or Nothing.
            Return ResourceManager.GetString("", _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property LocalizedString1020() As String
        Get
            Return ResourceManager.GetString("", _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property LocalizedString1021() As String
        Get
            Return ResourceManager.GetString("", _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property LocalizedString1022() As String
        Get
            Return ResourceManager.GetString("", _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property LocalizedString1023() As String
        Get
            Return ResourceManager.GetString("", _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property LocalizedString1024() As String
        Get
            Return ResourceManager.GetString("", _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property LocalizedString1025() As String
        Get
            Return ResourceManager.GetString("", _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property LocalizedString1026() As String
        Get
            Return ResourceManager.GetString("", _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property LocalizedString1027() As String
        Get
            Return ResourceManager.GetString("", _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property LocalizedString1028() As String
        Get
            Return ResourceManager.GetString("", _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property LocalizedString1029() As String
        Get
            Return ResourceManager.GetString("", _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property LocalizedString103() As String
        Get
            ' A Nothing result from GetString is returned unchanged; no fallback text is put in
            ' its place. A caller that calls a method on the value, such as Length or Format, must
            ' check for Nothing first.
            Return ResourceManager.GetString("", _resourceCulture)
        End Get
    End Property

    ''' <summary>
    ''' A returned String cannot change afterwards. A caller that stored it keeps the old text after
    ''' Culture changes and must read the property again to get the new language.
    ''' </summary>
    Friend Shared ReadOnly Property LocalizedString1030() As String
        Get
            Return ResourceManager.GetString("", _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property LocalizedString1031() As String
        Get
            Return ResourceManager.GetString("", _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property LocalizedString1032() As String
        Get
            Return ResourceManager.GetString("", _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property LocalizedString1033() As String
        Get
            Return ResourceManager.GetString("", _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property LocalizedString1034() As String
        Get
            Return ResourceManager.GetString("", _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property LocalizedString1035() As String
        Get
            Return ResourceManager.GetString("", _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property LocalizedString1036() As String
        Get
            Return ResourceManager.GetString("", _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property LocalizedString1037() As String
        Get
            Return ResourceManager.GetString("", _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property LocalizedString1038() As String
        Get
            Return ResourceManager.GetString("", _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property LocalizedString1039() As String
        Get
            Return ResourceManager.GetString("", _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property LocalizedString104() As String
        Get
            ' Setting Culture to CultureInfo.InvariantCulture makes GetString skip the thread's UI
            ' culture and read only the neutral resources embedded in this assembly. Leaving
            ' Culture as Nothing uses the thread's UI culture instead.
            Return ResourceManager.GetString("", _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property LocalizedString1040() As String
        Get
            Return ResourceManager.GetString("", _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property LocalizedString1041() As String
        Get
            Return ResourceManager.GetString("", _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property LocalizedString1042() As String
        Get
            Return ResourceManager.GetString("", _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property LocalizedString1043() As String
        Get
            Return ResourceManager.GetString("", _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property LocalizedString1044() As String
        Get
            Return ResourceManager.GetString("", _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property LocalizedString1045() As String
        Get
            Return ResourceManager.GetString("", _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property LocalizedString1046() As String
        Get
            Return ResourceManager.GetString("", _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property LocalizedString1047() As String
        Get
            Return ResourceManager.GetString("", _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property LocalizedString1048() As String
        Get
            Return ResourceManager.GetString("", _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property LocalizedString1049() As String
        Get
            Return ResourceManager.GetString("", _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property LocalizedString105() As String
        Get
            ' The property is Friend and Shared, so any code in this assembly reads it as
            ' LocalizedStrings.LocalizedString105 without an instance. Code in other assemblies
            ' cannot see it.
            Return ResourceManager.GetString("", _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property LocalizedString1050() As String
        Get
            Return ResourceManager.GetString("", _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property LocalizedString1051() As String
        Get
            Return ResourceManager.GetString("", _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property LocalizedString1052() As String
        Get
            Return ResourceManager.GetString("", _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property LocalizedString1053() As String
        Get
            Return ResourceManager.GetString("", _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property LocalizedString1054() As String
        Get
            Return ResourceManager.GetString("", _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property LocalizedString1055() As String
        Get
            Return ResourceManager.GetString("", _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property LocalizedString1056() As String
        Get
            Return ResourceManager.GetString("", _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property LocalizedString1057() As String
        Get
            Return ResourceManager.GetString("", _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property LocalizedString1058() As String
        Get
            Return ResourceManager.GetString("", _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property LocalizedString1059() As String
        Get
            Return ResourceManager.GetString("", _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property LocalizedString106() As String
        Get
            ' The manager's key matching is case-sensitive unless IgnoreCase is set on it. A
            ' resource entry whose name differs from the requested key only in letter case is then
            ' not found, and the read yields Nothing.
            Return ResourceManager.GetString("", _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property LocalizedString1060() As String
        Get
            Return ResourceManager.GetString("", _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property LocalizedString1061() As String
        Get
            Return ResourceManager.GetString("", _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property LocalizedString1062() As String
        Get
            Return ResourceManager.GetString("", _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property LocalizedString1063() As String
        Get
            Return ResourceManager.GetString("", _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property LocalizedString1064() As String
        Get
            Return ResourceManager.GetString("", _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property LocalizedString1065() As String
        Get
            Return ResourceManager.GetString("", _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property LocalizedString1066() As String
        Get
            Return ResourceManager.GetString("", _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property LocalizedString1067() As String
        Get
            Return ResourceManager.GetString("", _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property LocalizedString1068() As String
        Get
            Return ResourceManager.GetString("", _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property LocalizedString1069() As String
        Get
            Return ResourceManager.GetString("", _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property LocalizedString107() As String
        Get
            ' Code that reads several of these properties in sequence, for example to fill one
            ' form, can mix languages if another thread changes Culture partway through. Setting
            ' Culture before any such reads keeps the output consistent.
            Return ResourceManager.GetString("", _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property LocalizedString1070() As String
        Get
            Return ResourceManager.GetString("", _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property LocalizedString1071() As String
        Get
            Return ResourceManager.GetString("", _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property LocalizedString1072() As String
        Get
            Return ResourceManager.GetString("", _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property LocalizedString1073() As String
        Get
            Return ResourceManager.GetString("", _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property LocalizedString1074() As String
        Get
            Return ResourceManager.GetString("", _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property LocalizedString1075() As String
        Get
            Return ResourceManager.GetString("", _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property LocalizedString1076() As String
        Get
            Return ResourceManager.GetString("", _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property LocalizedString1077() As String
        Get
            Return ResourceManager.GetString("", _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property LocalizedString1078() As String
        Get
            Return ResourceManager.GetString("", _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property LocalizedString1079() As String
        Get
            Return ResourceManager.GetString("", _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property LocalizedString108() As String
        Get
            ' Satellite resources for a culture are looked up relative to the assembly passed to
            ' the manager, which is the one containing this class. Moving the class to another
            ' assembly changes where lookups search.
            Return ResourceManager.GetString("", _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property LocalizedString1080() As String
        Get
            Return ResourceManager.GetString("", _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property LocalizedString1081() As String
        Get
            Return ResourceManager.GetString("", _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property LocalizedString1082() As String
        Get
            Return ResourceManager.GetString("", _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property LocalizedString1083() As String
        Get
            Return ResourceManager.GetString("", _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property LocalizedString1084() As String
        Get
            Return ResourceManager.GetString("", _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property LocalizedString1085() As String
        Get
            Return ResourceManager.GetString("", _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property LocalizedString1086() As String
        Get
            Return ResourceManager.GetString("", _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property LocalizedString1087() As String
        Get
            Return ResourceManager.GetString("", _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property LocalizedString1088() As String
        Get
            Return ResourceManager.GetString("", _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property LocalizedString1089() As String
        Get
            Return ResourceManager.GetString("", _resourceCulture)
        End Get
    End Property

    ''' <summary>
    ''' LocalizedString109 is the last single entry of the form 10x. It sorts after 1089 because '9'
    ''' beats '8' at the third character, and before 1090 because it is a prefix of it. After it
    ''' come 1090 through 1099, and then 11.
    ''' </summary>
    Friend Shared ReadOnly Property LocalizedString109() As String
        Get
            Return ResourceManager.GetString("", _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property LocalizedString1090() As String
        Get
            ' Each property can raise MissingManifestResourceException, not only the first one
            ' read. The manager does not remember a failed search, so every later read repeats it
            ' and fails again until the resources become available.
            Return ResourceManager.GetString("", _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property LocalizedString1091() As String
        Get
            Return ResourceManager.GetString("", _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property LocalizedString1092() As String
        Get
            Return ResourceManager.GetString("", _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property LocalizedString1093() As String
        Get
            Return ResourceManager.GetString("", _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property LocalizedString1094() As String
        Get
            Return ResourceManager.GetString("", _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property LocalizedString1095() As String
        Get
            Return ResourceManager.GetString("", _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property LocalizedString1096() As String
        Get
            Return ResourceManager.GetString("", _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property LocalizedString1097() As String
        Get
            Return ResourceManager.GetString("", _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property LocalizedString1098() As String
        Get
            Return ResourceManager.GetString("", _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property LocalizedString1099() As String
        Get
            ' LocalizedString1099 is the last name beginning with "10". A new LocalizedString1100
            ' would not go here: "1100" extends "110", so it would sort directly after
            ' LocalizedString110.
            Return ResourceManager.GetString("", _resourceCulture)
        End Get
    End Property

    ''' <summary>
    ''' LocalizedString11 follows 1099 for the same reason: "11" is greater than any name starting
    ''' with "10". That places it after the whole 10xx block and before 110.
    ''' </summary>
    Friend Shared ReadOnly Property LocalizedString11() As String
        Get
            ' The Get body has the same shape in every property shown: one manager access and one
            ' GetString call with the shared culture field. Changing how lookups behave for all
            ' strings therefore means changing the ResourceManager or Culture members, not each
            ' property.
            Return ResourceManager.GetString("", _resourceCulture)
        End Get
    End Property

    ''' <summary>
    ''' LocalizedString110 comes after 11 because it extends the shorter name "11" with an extra
    ''' character.
    ''' </summary>
    Friend Shared ReadOnly Property LocalizedString110() As String
        Get
            ' This is the last property in name order. A new LocalizedString1100 would follow it,
            ' ahead of a LocalizedString111, because at the fourth character '0' precedes '1'.
            ' Insert new entries at their text position so that regeneration keeps the layout.
            Return ResourceManager.GetString("", _resourceCulture)
        End Get
    End Property

End Class
