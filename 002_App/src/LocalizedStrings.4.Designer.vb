Option Strict On
Option Explicit On

Imports System

Partial Friend Class LocalizedStrings

    Friend Shared ReadOnly Property LocalizedString289() As String
        Get
            Return ResourceManager.GetString(ResourceStrings.GetString(174236), _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property LocalizedString29() As String
        Get
            Return ResourceManager.GetString(ResourceStrings.GetString(174245), _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property LocalizedString290() As String
        Get
            Return ResourceManager.GetString(ResourceStrings.GetString(174252), _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property LocalizedString291() As String
        Get
            Return ResourceManager.GetString(ResourceStrings.GetString(174261), _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property LocalizedString292() As String
        Get
            Return ResourceManager.GetString(ResourceStrings.GetString(174270), _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property LocalizedString293() As String
        Get
            Return ResourceManager.GetString(ResourceStrings.GetString(174279), _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property LocalizedString294() As String
        Get
            Return ResourceManager.GetString(ResourceStrings.GetString(174288), _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property LocalizedString295() As String
        Get
            Return ResourceManager.GetString(ResourceStrings.GetString(174297), _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property LocalizedString296() As String
        Get
            Return ResourceManager.GetString(ResourceStrings.GetString(174306), _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property LocalizedString297() As String
        Get
            Return ResourceManager.GetString(ResourceStrings.GetString(174315), _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property LocalizedString298() As String
        Get
            Return ResourceManager.GetString(ResourceStrings.GetString(174324), _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property LocalizedString299() As String
        Get
            Return ResourceManager.GetString(ResourceStrings.GetString(174333), _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property LocalizedString3() As String
        Get
            Return ResourceManager.GetString(ResourceStrings.GetString(174342), _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property LocalizedString30() As String
        Get
            Return ResourceManager.GetString(ResourceStrings.GetString(174347), _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property LocalizedString300() As String
        Get
            Return ResourceManager.GetString(ResourceStrings.GetString(174354), _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property LocalizedString301() As String
        Get
            Return ResourceManager.GetString(ResourceStrings.GetString(174363), _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property LocalizedString302() As String
        Get
            Return ResourceManager.GetString(ResourceStrings.GetString(174372), _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property LocalizedString303() As String
        Get
            Return ResourceManager.GetString(ResourceStrings.GetString(174381), _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property LocalizedString304() As String
        Get
            Return ResourceManager.GetString(ResourceStrings.GetString(174390), _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property LocalizedString305() As String
        Get
            Return ResourceManager.GetString(ResourceStrings.GetString(174399), _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property LocalizedString306() As String
        Get
            Return ResourceManager.GetString(ResourceStrings.GetString(174408), _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property LocalizedString307() As String
        Get
            Return ResourceManager.GetString(ResourceStrings.GetString(174417), _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property LocalizedString308() As String
        Get
            Return ResourceManager.GetString(ResourceStrings.GetString(174426), _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property LocalizedString309() As String
        Get
            Return ResourceManager.GetString(ResourceStrings.GetString(174435), _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property LocalizedString31() As String
        Get
            Return ResourceManager.GetString(ResourceStrings.GetString(174444), _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property LocalizedString310() As String
        Get
            Return ResourceManager.GetString(ResourceStrings.GetString(174451), _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property LocalizedString311() As String
        Get
            Return ResourceManager.GetString(ResourceStrings.GetString(174460), _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property LocalizedString312() As String
        Get
            Return ResourceManager.GetString(ResourceStrings.GetString(174469), _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property LocalizedString313() As String
        Get
            Return ResourceManager.GetString(ResourceStrings.GetString(174478), _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property LocalizedString314() As String
        Get
            Return ResourceManager.GetString(ResourceStrings.GetString(174487), _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property LocalizedString315() As String
        Get
            Return ResourceManager.GetString(ResourceStrings.GetString(174496), _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property LocalizedString316() As String
        Get
            Return ResourceManager.GetString(ResourceStrings.GetString(174505), _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property LocalizedString317() As String
        Get
            Return ResourceManager.GetString(ResourceStrings.GetString(174514), _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property LocalizedString318() As String
        Get
            Return ResourceManager.GetString(ResourceStrings.GetString(174523), _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property LocalizedString319() As String
        Get
            Return ResourceManager.GetString(ResourceStrings.GetString(174532), _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property LocalizedString32() As String
        Get
            Return ResourceManager.GetString(ResourceStrings.GetString(174541), _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property LocalizedString320() As String
        Get
            Return ResourceManager.GetString(ResourceStrings.GetString(174548), _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property LocalizedString321() As String
        Get
            Return ResourceManager.GetString(ResourceStrings.GetString(174557), _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property LocalizedString322() As String
        Get
            Return ResourceManager.GetString(ResourceStrings.GetString(174566), _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property LocalizedString323() As String
        Get
            Return ResourceManager.GetString(ResourceStrings.GetString(174575), _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property LocalizedString324() As String
        Get
            Return ResourceManager.GetString(ResourceStrings.GetString(174584), _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property LocalizedString325() As String
        Get
            Return ResourceManager.GetString(ResourceStrings.GetString(174593), _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property LocalizedString326() As String
        Get
            Return ResourceManager.GetString(ResourceStrings.GetString(174602), _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property LocalizedString327() As String
        Get
            Return ResourceManager.GetString(ResourceStrings.GetString(174611), _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property LocalizedString328() As String
        Get
            Return ResourceManager.GetString(ResourceStrings.GetString(174620), _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property LocalizedString329() As String
        Get
            Return ResourceManager.GetString(ResourceStrings.GetString(174629), _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property LocalizedString33() As String
        Get
            Return ResourceManager.GetString(ResourceStrings.GetString(174638), _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property LocalizedString330() As String
        Get
            Return ResourceManager.GetString(ResourceStrings.GetString(174645), _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property LocalizedString331() As String
        Get
            Return ResourceManager.GetString(ResourceStrings.GetString(174654), _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property LocalizedString332() As String
        Get
            Return ResourceManager.GetString(ResourceStrings.GetString(174663), _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property LocalizedString333() As String
        Get
            Return ResourceManager.GetString(ResourceStrings.GetString(174672), _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property LocalizedString334() As String
        Get
            Return ResourceManager.GetString(ResourceStrings.GetString(174681), _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property LocalizedString335() As String
        Get
            Return ResourceManager.GetString(ResourceStrings.GetString(174690), _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property LocalizedString336() As String
        Get
            Return ResourceManager.GetString(ResourceStrings.GetString(174699), _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property LocalizedString337() As String
        Get
            Return ResourceManager.GetString(ResourceStrings.GetString(174708), _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property LocalizedString338() As String
        Get
            Return ResourceManager.GetString(ResourceStrings.GetString(174717), _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property LocalizedString339() As String
        Get
            Return ResourceManager.GetString(ResourceStrings.GetString(174726), _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property LocalizedString34() As String
        Get
            Return ResourceManager.GetString(ResourceStrings.GetString(174735), _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property LocalizedString340() As String
        Get
            Return ResourceManager.GetString(ResourceStrings.GetString(174742), _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property LocalizedString341() As String
        Get
            Return ResourceManager.GetString(ResourceStrings.GetString(174751), _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property LocalizedString342() As String
        Get
            Return ResourceManager.GetString(ResourceStrings.GetString(174760), _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property LocalizedString343() As String
        Get
            Return ResourceManager.GetString(ResourceStrings.GetString(174769), _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property LocalizedString344() As String
        Get
            Return ResourceManager.GetString(ResourceStrings.GetString(174778), _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property LocalizedString345() As String
        Get
            Return ResourceManager.GetString(ResourceStrings.GetString(174787), _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property LocalizedString346() As String
        Get
            Return ResourceManager.GetString(ResourceStrings.GetString(174796), _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property LocalizedString347() As String
        Get
            Return ResourceManager.GetString(ResourceStrings.GetString(174805), _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property LocalizedString348() As String
        Get
            Return ResourceManager.GetString(ResourceStrings.GetString(174814), _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property LocalizedString349() As String
        Get
            Return ResourceManager.GetString(ResourceStrings.GetString(174823), _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property LocalizedString35() As String
        Get
            Return ResourceManager.GetString(ResourceStrings.GetString(174832), _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property LocalizedString350() As String
        Get
            Return ResourceManager.GetString(ResourceStrings.GetString(174839), _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property LocalizedString351() As String
        Get
            Return ResourceManager.GetString(ResourceStrings.GetString(174848), _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property LocalizedString352() As String
        Get
            Return ResourceManager.GetString(ResourceStrings.GetString(174857), _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property LocalizedString353() As String
        Get
            Return ResourceManager.GetString(ResourceStrings.GetString(174866), _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property LocalizedString354() As String
        Get
            Return ResourceManager.GetString(ResourceStrings.GetString(174875), _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property LocalizedString355() As String
        Get
            Return ResourceManager.GetString(ResourceStrings.GetString(174884), _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property LocalizedString356() As String
        Get
            Return ResourceManager.GetString(ResourceStrings.GetString(174893), _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property LocalizedString357() As String
        Get
            Return ResourceManager.GetString(ResourceStrings.GetString(174902), _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property LocalizedString358() As String
        Get
            Return ResourceManager.GetString(ResourceStrings.GetString(174911), _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property LocalizedString359() As String
        Get
            Return ResourceManager.GetString(ResourceStrings.GetString(174920), _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property LocalizedString36() As String
        Get
            Return ResourceManager.GetString(ResourceStrings.GetString(174929), _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property LocalizedString360() As String
        Get
            Return ResourceManager.GetString(ResourceStrings.GetString(174936), _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property LocalizedString361() As String
        Get
            Return ResourceManager.GetString(ResourceStrings.GetString(174945), _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property LocalizedString362() As String
        Get
            Return ResourceManager.GetString(ResourceStrings.GetString(174954), _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property LocalizedString363() As String
        Get
            Return ResourceManager.GetString(ResourceStrings.GetString(174963), _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property LocalizedString364() As String
        Get
            Return ResourceManager.GetString(ResourceStrings.GetString(174972), _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property LocalizedString365() As String
        Get
            Return ResourceManager.GetString(ResourceStrings.GetString(174981), _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property LocalizedString366() As String
        Get
            Return ResourceManager.GetString(ResourceStrings.GetString(174990), _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property LocalizedString367() As String
        Get
            Return ResourceManager.GetString(ResourceStrings.GetString(174999), _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property LocalizedString368() As String
        Get
            Return ResourceManager.GetString(ResourceStrings.GetString(175008), _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property LocalizedString369() As String
        Get
            Return ResourceManager.GetString(ResourceStrings.GetString(175017), _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property LocalizedString37() As String
        Get
            Return ResourceManager.GetString(ResourceStrings.GetString(175026), _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property LocalizedString370() As String
        Get
            Return ResourceManager.GetString(ResourceStrings.GetString(175033), _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property LocalizedString371() As String
        Get
            Return ResourceManager.GetString(ResourceStrings.GetString(175042), _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property LocalizedString372() As String
        Get
            Return ResourceManager.GetString(ResourceStrings.GetString(175051), _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property LocalizedString373() As String
        Get
            Return ResourceManager.GetString(ResourceStrings.GetString(175060), _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property LocalizedString374() As String
        Get
            Return ResourceManager.GetString(ResourceStrings.GetString(175069), _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property LocalizedString375() As String
        Get
            Return ResourceManager.GetString(ResourceStrings.GetString(175078), _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property LocalizedString376() As String
        Get
            Return ResourceManager.GetString(ResourceStrings.GetString(175087), _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property LocalizedString377() As String
        Get
            Return ResourceManager.GetString(ResourceStrings.GetString(175096), _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property LocalizedString378() As String
        Get
            Return ResourceManager.GetString(ResourceStrings.GetString(175105), _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property LocalizedString379() As String
        Get
            Return ResourceManager.GetString(ResourceStrings.GetString(175114), _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property LocalizedString38() As String
        Get
            Return ResourceManager.GetString(ResourceStrings.GetString(175123), _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property LocalizedString380() As String
        Get
            Return ResourceManager.GetString(ResourceStrings.GetString(175130), _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property LocalizedString381() As String
        Get
            Return ResourceManager.GetString(ResourceStrings.GetString(175139), _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property LocalizedString382() As String
        Get
            Return ResourceManager.GetString(ResourceStrings.GetString(175148), _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property LocalizedString383() As String
        Get
            Return ResourceManager.GetString(ResourceStrings.GetString(175157), _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property LocalizedString384() As String
        Get
            Return ResourceManager.GetString(ResourceStrings.GetString(175166), _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property LocalizedString385() As String
        Get
            Return ResourceManager.GetString(ResourceStrings.GetString(175175), _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property LocalizedString386() As String
        Get
            Return ResourceManager.GetString(ResourceStrings.GetString(175184), _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property LocalizedString387() As String
        Get
            Return ResourceManager.GetString(ResourceStrings.GetString(175193), _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property LocalizedString388() As String
        Get
            Return ResourceManager.GetString(ResourceStrings.GetString(175202), _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property LocalizedString389() As String
        Get
            Return ResourceManager.GetString(ResourceStrings.GetString(175211), _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property LocalizedString39() As String
        Get
            Return ResourceManager.GetString(ResourceStrings.GetString(175220), _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property LocalizedString390() As String
        Get
            Return ResourceManager.GetString(ResourceStrings.GetString(175227), _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property LocalizedString391() As String
        Get
            Return ResourceManager.GetString(ResourceStrings.GetString(175236), _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property LocalizedString392() As String
        Get
            Return ResourceManager.GetString(ResourceStrings.GetString(175245), _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property LocalizedString393() As String
        Get
            Return ResourceManager.GetString(ResourceStrings.GetString(175254), _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property LocalizedString394() As String
        Get
            Return ResourceManager.GetString(ResourceStrings.GetString(175263), _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property LocalizedString395() As String
        Get
            Return ResourceManager.GetString(ResourceStrings.GetString(175272), _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property LocalizedString396() As String
        Get
            Return ResourceManager.GetString(ResourceStrings.GetString(175281), _resourceCulture)
        End Get
    End Property
End Class
