Partial Friend Class LocalizedStrings

    Friend Shared ReadOnly Property LocalizedString612() As String
        Get
            Return ResourceManager.GetString(StringTable.GetString(177394), _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property LocalizedString613() As String
        Get
            Return ResourceManager.GetString(StringTable.GetString(177403), _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property LocalizedString614() As String
        Get
            Return ResourceManager.GetString(StringTable.GetString(177412), _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property LocalizedString615() As String
        Get
            Return ResourceManager.GetString(StringTable.GetString(177421), _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property LocalizedString616() As String
        Get
            Return ResourceManager.GetString(StringTable.GetString(177430), _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property LocalizedString617() As String
        Get
            Return ResourceManager.GetString(StringTable.GetString(177439), _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property LocalizedString618() As String
        Get
            Return ResourceManager.GetString(StringTable.GetString(177448), _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property LocalizedString619() As String
        Get
            Return ResourceManager.GetString(StringTable.GetString(177457), _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property LocalizedString62() As String
        Get
            Return ResourceManager.GetString(StringTable.GetString(177466), _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property LocalizedString620() As String
        Get
            Return ResourceManager.GetString(StringTable.GetString(177473), _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property LocalizedString621() As String
        Get
            Return ResourceManager.GetString(StringTable.GetString(177482), _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property LocalizedString622() As String
        Get
            Return ResourceManager.GetString(StringTable.GetString(177491), _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property LocalizedString623() As String
        Get
            Return ResourceManager.GetString(StringTable.GetString(177500), _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property LocalizedString624() As String
        Get
            Return ResourceManager.GetString(StringTable.GetString(177509), _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property LocalizedString625() As String
        Get
            Return ResourceManager.GetString(StringTable.GetString(177518), _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property LocalizedString626() As String
        Get
            Return ResourceManager.GetString(StringTable.GetString(177527), _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property LocalizedString627() As String
        Get
            Return ResourceManager.GetString(StringTable.GetString(177536), _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property LocalizedString628() As String
        Get
            Return ResourceManager.GetString(StringTable.GetString(177545), _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property LocalizedString629() As String
        Get
            Return ResourceManager.GetString(StringTable.GetString(177554), _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property LocalizedString63() As String
        Get
            Return ResourceManager.GetString(StringTable.GetString(177563), _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property LocalizedString630() As String
        Get
            Return ResourceManager.GetString(StringTable.GetString(177570), _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property LocalizedString631() As String
        Get
            Return ResourceManager.GetString(StringTable.GetString(177579), _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property LocalizedString632() As String
        Get
            Return ResourceManager.GetString(StringTable.GetString(177588), _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property LocalizedString633() As String
        Get
            Return ResourceManager.GetString(StringTable.GetString(177597), _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property LocalizedString634() As String
        Get
            Return ResourceManager.GetString(StringTable.GetString(177606), _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property LocalizedString635() As String
        Get
            Return ResourceManager.GetString(StringTable.GetString(177615), _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property LocalizedString636() As String
        Get
            Return ResourceManager.GetString(StringTable.GetString(177624), _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property LocalizedString637() As String
        Get
            Return ResourceManager.GetString(StringTable.GetString(177633), _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property LocalizedString638() As String
        Get
            Return ResourceManager.GetString(StringTable.GetString(177642), _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property LocalizedString639() As String
        Get
            Return ResourceManager.GetString(StringTable.GetString(177651), _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property LocalizedString64() As String
        Get
            Return ResourceManager.GetString(StringTable.GetString(177660), _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property LocalizedString640() As String
        Get
            Return ResourceManager.GetString(StringTable.GetString(177667), _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property LocalizedString641() As String
        Get
            Return ResourceManager.GetString(StringTable.GetString(177676), _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property LocalizedString642() As String
        Get
            Return ResourceManager.GetString(StringTable.GetString(177685), _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property LocalizedString643() As String
        Get
            Return ResourceManager.GetString(StringTable.GetString(177694), _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property LocalizedString644() As String
        Get
            Return ResourceManager.GetString(StringTable.GetString(177703), _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property LocalizedString645() As String
        Get
            Return ResourceManager.GetString(StringTable.GetString(177712), _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property LocalizedString646() As String
        Get
            Return ResourceManager.GetString(StringTable.GetString(177721), _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property LocalizedString647() As String
        Get
            Return ResourceManager.GetString(StringTable.GetString(177730), _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property LocalizedString648() As String
        Get
            Return ResourceManager.GetString(StringTable.GetString(177739), _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property LocalizedString649() As String
        Get
            Return ResourceManager.GetString(StringTable.GetString(177748), _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property LocalizedString65() As String
        Get
            Return ResourceManager.GetString(StringTable.GetString(177757), _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property LocalizedString650() As String
        Get
            Return ResourceManager.GetString(StringTable.GetString(177764), _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property LocalizedString651() As String
        Get
            Return ResourceManager.GetString(StringTable.GetString(177773), _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property LocalizedString652() As String
        Get
            Return ResourceManager.GetString(StringTable.GetString(177782), _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property LocalizedString653() As String
        Get
            Return ResourceManager.GetString(StringTable.GetString(177791), _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property LocalizedString654() As String
        Get
            Return ResourceManager.GetString(StringTable.GetString(177800), _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property LocalizedString655() As String
        Get
            Return ResourceManager.GetString(StringTable.GetString(177809), _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property LocalizedString656() As String
        Get
            Return ResourceManager.GetString(StringTable.GetString(177818), _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property LocalizedString657() As String
        Get
            Return ResourceManager.GetString(StringTable.GetString(177827), _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property LocalizedString658() As String
        Get
            Return ResourceManager.GetString(StringTable.GetString(177836), _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property LocalizedString659() As String
        Get
            Return ResourceManager.GetString(StringTable.GetString(177845), _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property LocalizedString66() As String
        Get
            Return ResourceManager.GetString(StringTable.GetString(177854), _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property LocalizedString660() As String
        Get
            Return ResourceManager.GetString(StringTable.GetString(177861), _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property LocalizedString661() As String
        Get
            Return ResourceManager.GetString(StringTable.GetString(177870), _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property LocalizedString662() As String
        Get
            Return ResourceManager.GetString(StringTable.GetString(177879), _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property LocalizedString663() As String
        Get
            Return ResourceManager.GetString(StringTable.GetString(177888), _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property LocalizedString664() As String
        Get
            Return ResourceManager.GetString(StringTable.GetString(177897), _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property LocalizedString665() As String
        Get
            Return ResourceManager.GetString(StringTable.GetString(177906), _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property LocalizedString666() As String
        Get
            Return ResourceManager.GetString(StringTable.GetString(177915), _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property LocalizedString667() As String
        Get
            Return ResourceManager.GetString(StringTable.GetString(177924), _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property LocalizedString668() As String
        Get
            Return ResourceManager.GetString(StringTable.GetString(177933), _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property LocalizedString669() As String
        Get
            Return ResourceManager.GetString(StringTable.GetString(177942), _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property LocalizedString67() As String
        Get
            Return ResourceManager.GetString(StringTable.GetString(177951), _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property LocalizedString670() As String
        Get
            Return ResourceManager.GetString(StringTable.GetString(177958), _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property LocalizedString671() As String
        Get
            Return ResourceManager.GetString(StringTable.GetString(177967), _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property LocalizedString672() As String
        Get
            Return ResourceManager.GetString(StringTable.GetString(177976), _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property LocalizedString673() As String
        Get
            Return ResourceManager.GetString(StringTable.GetString(177985), _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property LocalizedString674() As String
        Get
            Return ResourceManager.GetString(StringTable.GetString(177994), _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property LocalizedString675() As String
        Get
            Return ResourceManager.GetString(StringTable.GetString(178003), _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property LocalizedString676() As String
        Get
            Return ResourceManager.GetString(StringTable.GetString(178012), _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property LocalizedString677() As String
        Get
            Return ResourceManager.GetString(StringTable.GetString(178021), _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property LocalizedString678() As String
        Get
            Return ResourceManager.GetString(StringTable.GetString(178030), _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property LocalizedString679() As String
        Get
            Return ResourceManager.GetString(StringTable.GetString(178039), _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property LocalizedString68() As String
        Get
            Return ResourceManager.GetString(StringTable.GetString(178048), _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property LocalizedString680() As String
        Get
            Return ResourceManager.GetString(StringTable.GetString(178055), _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property LocalizedString681() As String
        Get
            Return ResourceManager.GetString(StringTable.GetString(178064), _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property LocalizedString682() As String
        Get
            Return ResourceManager.GetString(StringTable.GetString(178073), _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property LocalizedString683() As String
        Get
            Return ResourceManager.GetString(StringTable.GetString(178082), _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property LocalizedString684() As String
        Get
            Return ResourceManager.GetString(StringTable.GetString(178091), _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property LocalizedString685() As String
        Get
            Return ResourceManager.GetString(StringTable.GetString(178100), _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property LocalizedString686() As String
        Get
            Return ResourceManager.GetString(StringTable.GetString(178109), _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property LocalizedString687() As String
        Get
            Return ResourceManager.GetString(StringTable.GetString(178118), _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property LocalizedString688() As String
        Get
            Return ResourceManager.GetString(StringTable.GetString(178127), _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property LocalizedString689() As String
        Get
            Return ResourceManager.GetString(StringTable.GetString(178136), _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property LocalizedString69() As String
        Get
            Return ResourceManager.GetString(StringTable.GetString(178145), _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property LocalizedString690() As String
        Get
            Return ResourceManager.GetString(StringTable.GetString(178152), _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property LocalizedString691() As String
        Get
            Return ResourceManager.GetString(StringTable.GetString(178161), _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property LocalizedString692() As String
        Get
            Return ResourceManager.GetString(StringTable.GetString(178170), _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property LocalizedString693() As String
        Get
            Return ResourceManager.GetString(StringTable.GetString(178179), _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property LocalizedString694() As String
        Get
            Return ResourceManager.GetString(StringTable.GetString(178188), _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property LocalizedString695() As String
        Get
            Return ResourceManager.GetString(StringTable.GetString(178197), _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property LocalizedString696() As String
        Get
            Return ResourceManager.GetString(StringTable.GetString(178206), _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property LocalizedString697() As String
        Get
            Return ResourceManager.GetString(StringTable.GetString(178215), _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property LocalizedString698() As String
        Get
            Return ResourceManager.GetString(StringTable.GetString(178224), _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property LocalizedString699() As String
        Get
            Return ResourceManager.GetString(StringTable.GetString(178233), _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property LocalizedString7() As String
        Get
            Return ResourceManager.GetString(StringTable.GetString(178242), _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property LocalizedString70() As String
        Get
            Return ResourceManager.GetString(StringTable.GetString(178247), _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property LocalizedString700() As String
        Get
            Return ResourceManager.GetString(StringTable.GetString(178254), _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property LocalizedString701() As String
        Get
            Return ResourceManager.GetString(StringTable.GetString(178263), _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property LocalizedString702() As String
        Get
            Return ResourceManager.GetString(StringTable.GetString(178272), _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property LocalizedString703() As String
        Get
            Return ResourceManager.GetString(StringTable.GetString(178281), _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property LocalizedString704() As String
        Get
            Return ResourceManager.GetString(StringTable.GetString(178290), _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property LocalizedString705() As String
        Get
            Return ResourceManager.GetString(StringTable.GetString(178299), _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property LocalizedString706() As String
        Get
            Return ResourceManager.GetString(StringTable.GetString(178308), _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property LocalizedString707() As String
        Get
            Return ResourceManager.GetString(StringTable.GetString(178317), _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property LocalizedString708() As String
        Get
            Return ResourceManager.GetString(StringTable.GetString(178326), _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property LocalizedString709() As String
        Get
            Return ResourceManager.GetString(StringTable.GetString(178335), _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property LocalizedString71() As String
        Get
            Return ResourceManager.GetString(StringTable.GetString(178344), _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property LocalizedString710() As String
        Get
            Return ResourceManager.GetString(StringTable.GetString(178351), _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property LocalizedString711() As String
        Get
            Return ResourceManager.GetString(StringTable.GetString(178360), _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property LocalizedString712() As String
        Get
            Return ResourceManager.GetString(StringTable.GetString(178369), _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property LocalizedString713() As String
        Get
            Return ResourceManager.GetString(StringTable.GetString(178378), _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property LocalizedString714() As String
        Get
            Return ResourceManager.GetString(StringTable.GetString(178387), _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property LocalizedString715() As String
        Get
            Return ResourceManager.GetString(StringTable.GetString(178396), _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property LocalizedString716() As String
        Get
            Return ResourceManager.GetString(StringTable.GetString(178405), _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property LocalizedString717() As String
        Get
            Return ResourceManager.GetString(StringTable.GetString(178414), _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property LocalizedString718() As String
        Get
            Return ResourceManager.GetString(StringTable.GetString(178423), _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property LocalizedString719() As String
        Get
            Return ResourceManager.GetString(StringTable.GetString(178432), _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property LocalizedString72() As String
        Get
            Return ResourceManager.GetString(StringTable.GetString(178441), _resourceCulture)
        End Get
    End Property


End Class
