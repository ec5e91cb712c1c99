Partial Friend Class LocalizedStrings

    Friend Shared ReadOnly Property ResourceString180() As String
        Get
            Return ResourceManager.GetString(StringTable.GetString(173180), _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property ResourceString181() As String
        Get
            Return ResourceManager.GetString(StringTable.GetString(173189), _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property ResourceString182() As String
        Get
            Return ResourceManager.GetString(StringTable.GetString(173198), _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property ResourceString183() As String
        Get
            Return ResourceManager.GetString(StringTable.GetString(173207), _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property ResourceString184() As String
        Get
            Return ResourceManager.GetString(StringTable.GetString(173216), _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property ResourceString185() As String
        Get
            Return ResourceManager.GetString(StringTable.GetString(173225), _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property ResourceString186() As String
        Get
            Return ResourceManager.GetString(StringTable.GetString(173234), _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property ResourceString187() As String
        Get
            Return ResourceManager.GetString(StringTable.GetString(173243), _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property ResourceString188() As String
        Get
            Return ResourceManager.GetString(StringTable.GetString(173252), _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property ResourceString189() As String
        Get
            Return ResourceManager.GetString(StringTable.GetString(173261), _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property ResourceString19() As String
        Get
            Return ResourceManager.GetString(StringTable.GetString(173270), _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property ResourceString190() As String
        Get
            Return ResourceManager.GetString(StringTable.GetString(173277), _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property ResourceString191() As String
        Get
            Return ResourceManager.GetString(StringTable.GetString(173286), _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property ResourceString192() As String
        Get
            Return ResourceManager.GetString(StringTable.GetString(173295), _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property ResourceString193() As String
        Get
            Return ResourceManager.GetString(StringTable.GetString(173304), _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property ResourceString194() As String
        Get
            Return ResourceManager.GetString(StringTable.GetString(173313), _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property ResourceString195() As String
        Get
            Return ResourceManager.GetString(StringTable.GetString(173322), _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property ResourceString196() As String
        Get
            Return ResourceManager.GetString(StringTable.GetString(173331), _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property ResourceString197() As String
        Get
            Return ResourceManager.GetString(StringTable.GetString(173340), _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property ResourceString198() As String
        Get
            Return ResourceManager.GetString(StringTable.GetString(173349), _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property ResourceString199() As String
        Get
            Return ResourceManager.GetString(StringTable.GetString(173358), _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property ResourceString2() As String
        Get
            Return ResourceManager.GetString(StringTable.GetString(173367), _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property ResourceString20() As String
        Get
            Return ResourceManager.GetString(StringTable.GetString(173372), _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property ResourceString200() As String
        Get
            Return ResourceManager.GetString(StringTable.GetString(173379), _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property ResourceString201() As String
        Get
            Return ResourceManager.GetString(StringTable.GetString(173388), _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property ResourceString202() As String
        Get
            Return ResourceManager.GetString(StringTable.GetString(173397), _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property ResourceString203() As String
        Get
            Return ResourceManager.GetString(StringTable.GetString(173406), _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property ResourceString204() As String
        Get
            Return ResourceManager.GetString(StringTable.GetString(173415), _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property ResourceString205() As String
        Get
            Return ResourceManager.GetString(StringTable.GetString(173424), _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property ResourceString206() As String
        Get
            Return ResourceManager.GetString(StringTable.GetString(173433), _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property ResourceString207() As String
        Get
            Return ResourceManager.GetString(StringTable.GetString(173442), _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property ResourceString208() As String
        Get
            Return ResourceManager.GetString(StringTable.GetString(173451), _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property ResourceString209() As String
        Get
            Return ResourceManager.GetString(StringTable.GetString(173460), _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property ResourceString21() As String
        Get
            Return ResourceManager.GetString(StringTable.GetString(173469), _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property ResourceString210() As String
        Get
            Return ResourceManager.GetString(StringTable.GetString(173476), _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property ResourceString211() As String
        Get
            Return ResourceManager.GetString(StringTable.GetString(173485), _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property ResourceString212() As String
        Get
            Return ResourceManager.GetString(StringTable.GetString(173494), _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property ResourceString213() As String
        Get
            Return ResourceManager.GetString(StringTable.GetString(173503), _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property ResourceString214() As String
        Get
            Return ResourceManager.GetString(StringTable.GetString(173512), _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property ResourceString215() As String
        Get
            Return ResourceManager.GetString(StringTable.GetString(173521), _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property ResourceString216() As String
        Get
            Return ResourceManager.GetString(StringTable.GetString(173530), _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property ResourceString217() As String
        Get
            Return ResourceManager.GetString(StringTable.GetString(173539), _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property ResourceString218() As String
        Get
            Return ResourceManager.GetString(StringTable.GetString(173548), _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property ResourceString219() As String
        Get
            Return ResourceManager.GetString(StringTable.GetString(173557), _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property ResourceString22() As String
        Get
            Return ResourceManager.GetString(StringTable.GetString(173566), _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property ResourceString220() As String
        Get
            Return ResourceManager.GetString(StringTable.GetString(173573), _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property ResourceString221() As String
        Get
            Return ResourceManager.GetString(StringTable.GetString(173582), _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property ResourceString222() As String
        Get
            Return ResourceManager.GetString(StringTable.GetString(173591), _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property ResourceString223() As String
        Get
            Return ResourceManager.GetString(StringTable.GetString(173600), _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property ResourceString224() As String
        Get
            Return ResourceManager.GetString(StringTable.GetString(173609), _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property ResourceString225() As String
        Get
            Return ResourceManager.GetString(StringTable.GetString(173618), _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property ResourceString226() As String
        Get
            Return ResourceManager.GetString(StringTable.GetString(173627), _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property ResourceString227() As String
        Get
            Return ResourceManager.GetString(StringTable.GetString(173636), _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property ResourceString228() As String
        Get
            Return ResourceManager.GetString(StringTable.GetString(173645), _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property ResourceString229() As String
        Get
            Return ResourceManager.GetString(StringTable.GetString(173654), _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property ResourceString23() As String
        Get
            Return ResourceManager.GetString(StringTable.GetString(173663), _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property ResourceString230() As String
        Get
            Return ResourceManager.GetString(StringTable.GetString(173670), _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property ResourceString231() As String
        Get
            Return ResourceManager.GetString(StringTable.GetString(173679), _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property ResourceString232() As String
        Get
            Return ResourceManager.GetString(StringTable.GetString(173688), _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property ResourceString233() As String
        Get
            Return ResourceManager.GetString(StringTable.GetString(173697), _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property ResourceString234() As String
        Get
            Return ResourceManager.GetString(StringTable.GetString(173706), _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property ResourceString235() As String
        Get
            Return ResourceManager.GetString(StringTable.GetString(173715), _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property ResourceString236() As String
        Get
            Return ResourceManager.GetString(StringTable.GetString(173724), _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property ResourceString237() As String
        Get
            Return ResourceManager.GetString(StringTable.GetString(173733), _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property ResourceString238() As String
        Get
            Return ResourceManager.GetString(StringTable.GetString(173742), _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property ResourceString239() As String
        Get
            Return ResourceManager.GetString(StringTable.GetString(173751), _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property ResourceString24() As String
        Get
            Return ResourceManager.GetString(StringTable.GetString(173760), _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property ResourceString240() As String
        Get
            Return ResourceManager.GetString(StringTable.GetString(173767), _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property ResourceString241() As String
        Get
            Return ResourceManager.GetString(StringTable.GetString(173776), _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property ResourceString242() As String
        Get
            Return ResourceManager.GetString(StringTable.GetString(173785), _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property ResourceString243() As String
        Get
            Return ResourceManager.GetString(StringTable.GetString(173794), _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property ResourceString244() As String
        Get
            Return ResourceManager.GetString(StringTable.GetString(173803), _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property ResourceString245() As String
        Get
            Return ResourceManager.GetString(StringTable.GetString(173812), _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property ResourceString246() As String
        Get
            Return ResourceManager.GetString(StringTable.GetString(173821), _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property ResourceString247() As String
        Get
            Return ResourceManager.GetString(StringTable.GetString(173830), _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property ResourceString248() As String
        Get
            Return ResourceManager.GetString(StringTable.GetString(173839), _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property ResourceString249() As String
        Get
            Return ResourceManager.GetString(StringTable.GetString(173848), _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property ResourceString25() As String
        Get
            Return ResourceManager.GetString(StringTable.GetString(173857), _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property ResourceString250() As String
        Get
            Return ResourceManager.GetString(StringTable.GetString(173864), _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property ResourceString251() As String
        Get
            Return ResourceManager.GetString(StringTable.GetString(173873), _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property ResourceString252() As String
        Get
            Return ResourceManager.GetString(StringTable.GetString(173882), _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property ResourceString253() As String
        Get
            Return ResourceManager.GetString(StringTable.GetString(173891), _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property ResourceString254() As String
        Get
            Return ResourceManager.GetString(StringTable.GetString(173900), _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property ResourceString255() As String
        Get
            Return ResourceManager.GetString(StringTable.GetString(173909), _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property ResourceString256() As String
        Get
            Return ResourceManager.GetString(StringTable.GetString(173918), _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property ResourceString257() As String
        Get
            Return ResourceManager.GetString(StringTable.GetString(173927), _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property ResourceString258() As String
        Get
            Return ResourceManager.GetString(StringTable.GetString(173936), _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property ResourceString259() As String
        Get
            Return ResourceManager.GetString(StringTable.GetString(173945), _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property ResourceString26() As String
        Get
            Return ResourceManager.GetString(StringTable.GetString(173954), _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property ResourceString260() As String
        Get
            Return ResourceManager.GetString(StringTable.GetString(173961), _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property ResourceString261() As String
        Get
            Return ResourceManager.GetString(StringTable.GetString(173970), _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property ResourceString262() As String
        Get
            Return ResourceManager.GetString(StringTable.GetString(173979), _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property ResourceString263() As String
        Get
            Return ResourceManager.GetString(StringTable.GetString(173988), _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property ResourceString264() As String
        Get
            Return ResourceManager.GetString(StringTable.GetString(173997), _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property ResourceString265() As String
        Get
            Return ResourceManager.GetString(StringTable.GetString(174006), _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property ResourceString266() As String
        Get
            Return ResourceManager.GetString(StringTable.GetString(174015), _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property ResourceString267() As String
        Get
            Return ResourceManager.GetString(StringTable.GetString(174024), _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property ResourceString268() As String
        Get
            Return ResourceManager.GetString(StringTable.GetString(174033), _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property ResourceString269() As String
        Get
            Return ResourceManager.GetString(StringTable.GetString(174042), _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property ResourceString27() As String
        Get
            Return ResourceManager.GetString(StringTable.GetString(174051), _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property ResourceString270() As String
        Get
            Return ResourceManager.GetString(StringTable.GetString(174058), _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property ResourceString271() As String
        Get
            Return ResourceManager.GetString(StringTable.GetString(174067), _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property ResourceString272() As String
        Get
            Return ResourceManager.GetString(StringTable.GetString(174076), _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property ResourceString273() As String
        Get
            Return ResourceManager.GetString(StringTable.GetString(174085), _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property ResourceString274() As String
        Get
            Return ResourceManager.GetString(StringTable.GetString(174094), _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property ResourceString275() As String
        Get
            Return ResourceManager.GetString(StringTable.GetString(174103), _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property ResourceString276() As String
        Get
            Return ResourceManager.GetString(StringTable.GetString(174112), _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property ResourceString277() As String
        Get
            Return ResourceManager.GetString(StringTable.GetString(174121), _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property ResourceString278() As String
        Get
            Return ResourceManager.GetString(StringTable.GetString(174130), _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property ResourceString279() As String
        Get
            Return ResourceManager.GetString(StringTable.GetString(174139), _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property ResourceString28() As String
        Get
            Return ResourceManager.GetString(StringTable.GetString(174148), _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property ResourceString280() As String
        Get
            Return ResourceManager.GetString(StringTable.GetString(174155), _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property ResourceString281() As String
        Get
            Return ResourceManager.GetString(StringTable.GetString(174164), _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property ResourceString282() As String
        Get
            Return ResourceManager.GetString(StringTable.GetString(174173), _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property ResourceString283() As String
        Get
            Return ResourceManager.GetString(StringTable.GetString(174182), _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property ResourceString284() As String
        Get
            Return ResourceManager.GetString(StringTable.GetString(174191), _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property ResourceString285() As String
        Get
            Return ResourceManager.GetString(StringTable.GetString(174200), _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property ResourceString286() As String
        Get
            Return ResourceManager.GetString(StringTable.GetString(174209), _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property ResourceString287() As String
        Get
            Return ResourceManager.GetString(StringTable.GetString(174218), _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property ResourceString288() As String
        Get
            Return ResourceManager.GetString(StringTable.GetString(174227), _resourceCulture)
        End Get
    End Property
End Class
