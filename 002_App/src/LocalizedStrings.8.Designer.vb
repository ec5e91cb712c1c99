Partial Friend Class LocalizedStrings

    Friend Shared ReadOnly Property LocalizedString720() As String
        Get
            Return ResourceManager.GetString(StringTable.GetString(178448), _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property LocalizedString721() As String
        Get
            Return ResourceManager.GetString(StringTable.GetString(178457), _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property LocalizedString722() As String
        Get
            Return ResourceManager.GetString(StringTable.GetString(178466), _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property LocalizedString723() As String
        Get
            Return ResourceManager.GetString(StringTable.GetString(178475), _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property LocalizedString724() As String
        Get
            Return ResourceManager.GetString(StringTable.GetString(178484), _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property LocalizedString725() As String
        Get
            Return ResourceManager.GetString(StringTable.GetString(178493), _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property LocalizedString726() As String
        Get
            Return ResourceManager.GetString(StringTable.GetString(178502), _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property LocalizedString727() As String
        Get
            Return ResourceManager.GetString(StringTable.GetString(178511), _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property LocalizedString728() As String
        Get
            Return ResourceManager.GetString(StringTable.GetString(178520), _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property LocalizedString729() As String
        Get
            Return ResourceManager.GetString(StringTable.GetString(178529), _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property LocalizedString73() As String
        Get
            Return ResourceManager.GetString(StringTable.GetString(178538), _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property LocalizedString730() As String
        Get
            Return ResourceManager.GetString(StringTable.GetString(178545), _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property LocalizedString731() As String
        Get
            Return ResourceManager.GetString(StringTable.GetString(178554), _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property LocalizedString732() As String
        Get
            Return ResourceManager.GetString(StringTable.GetString(178563), _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property LocalizedString733() As String
        Get
            Return ResourceManager.GetString(StringTable.GetString(178572), _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property LocalizedString734() As String
        Get
            Return ResourceManager.GetString(StringTable.GetString(178581), _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property LocalizedString735() As String
        Get
            Return ResourceManager.GetString(StringTable.GetString(178590), _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property LocalizedString736() As String
        Get
            Return ResourceManager.GetString(StringTable.GetString(178599), _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property LocalizedString737() As String
        Get
            Return ResourceManager.GetString(StringTable.GetString(178608), _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property LocalizedString738() As String
        Get
            Return ResourceManager.GetString(StringTable.GetString(178617), _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property LocalizedString739() As String
        Get
            Return ResourceManager.GetString(StringTable.GetString(178626), _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property LocalizedString74() As String
        Get
            Return ResourceManager.GetString(StringTable.GetString(178635), _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property LocalizedString740() As String
        Get
            Return ResourceManager.GetString(StringTable.GetString(178642), _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property LocalizedString741() As String
        Get
            Return ResourceManager.GetString(StringTable.GetString(178651), _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property LocalizedString742() As String
        Get
            Return ResourceManager.GetString(StringTable.GetString(178660), _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property LocalizedString743() As String
        Get
            Return ResourceManager.GetString(StringTable.GetString(178669), _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property LocalizedString744() As String
        Get
            Return ResourceManager.GetString(StringTable.GetString(178678), _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property LocalizedString745() As String
        Get
            Return ResourceManager.GetString(StringTable.GetString(178687), _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property LocalizedString746() As String
        Get
            Return ResourceManager.GetString(StringTable.GetString(178696), _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property LocalizedString747() As String
        Get
            Return ResourceManager.GetString(StringTable.GetString(178705), _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property LocalizedString748() As String
        Get
            Return ResourceManager.GetString(StringTable.GetString(178714), _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property LocalizedString749() As String
        Get
            Return ResourceManager.GetString(StringTable.GetString(178723), _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property LocalizedString75() As String
        Get
            Return ResourceManager.GetString(StringTable.GetString(178732), _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property LocalizedString750() As String
        Get
            Return ResourceManager.GetString(StringTable.GetString(178739), _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property LocalizedString751() As String
        Get
            Return ResourceManager.GetString(StringTable.GetString(178748), _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property LocalizedString752() As String
        Get
            Return ResourceManager.GetString(StringTable.GetString(178757), _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property LocalizedString753() As String
        Get
            Return ResourceManager.GetString(StringTable.GetString(178766), _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property LocalizedString754() As String
        Get
            Return ResourceManager.GetString(StringTable.GetString(178775), _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property LocalizedString755() As String
        Get
            Return ResourceManager.GetString(StringTable.GetString(178784), _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property LocalizedString756() As String
        Get
            Return ResourceManager.GetString(StringTable.GetString(178793), _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property LocalizedString757() As String
        Get
            Return ResourceManager.GetString(StringTable.GetString(178802), _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property LocalizedString758() As String
        Get
            Return ResourceManager.GetString(StringTable.GetString(178811), _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property LocalizedString759() As String
        Get
            Return ResourceManager.GetString(StringTable.GetString(178820), _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property LocalizedString76() As String
        Get
            Return ResourceManager.GetString(StringTable.GetString(178829), _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property LocalizedString760() As String
        Get
            Return ResourceManager.GetString(StringTable.GetString(178836), _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property LocalizedString761() As String
        Get
            Return ResourceManager.GetString(StringTable.GetString(178845), _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property LocalizedString762() As String
        Get
            Return ResourceManager.GetString(StringTable.GetString(178854), _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property LocalizedString763() As String
        Get
            Return ResourceManager.GetString(StringTable.GetString(178863), _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property LocalizedString764() As String
        Get
            Return ResourceManager.GetString(StringTable.GetString(178872), _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property LocalizedString765() As String
        Get
            Return ResourceManager.GetString(StringTable.GetString(178881), _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property LocalizedString766() As String
        Get
            Return ResourceManager.GetString(StringTable.GetString(178890), _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property LocalizedString767() As String
        Get
            Return ResourceManager.GetString(StringTable.GetString(178899), _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property LocalizedString768() As String
        Get
            Return ResourceManager.GetString(StringTable.GetString(178908), _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property LocalizedString769() As String
        Get
            Return ResourceManager.GetString(StringTable.GetString(178917), _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property LocalizedString77() As String
        Get
            Return ResourceManager.GetString(StringTable.GetString(178926), _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property LocalizedString770() As String
        Get
            Return ResourceManager.GetString(StringTable.GetString(178933), _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property LocalizedString771() As String
        Get
            Return ResourceManager.GetString(StringTable.GetString(178942), _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property LocalizedString772() As String
        Get
            Return ResourceManager.GetString(StringTable.GetString(178951), _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property LocalizedString773() As String
        Get
            Return ResourceManager.GetString(StringTable.GetString(178960), _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property LocalizedString774() As String
        Get
            Return ResourceManager.GetString(StringTable.GetString(178969), _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property LocalizedString775() As String
        Get
            Return ResourceManager.GetString(StringTable.GetString(178978), _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property LocalizedString776() As String
        Get
            Return ResourceManager.GetString(StringTable.GetString(178987), _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property LocalizedString777() As String
        Get
            Return ResourceManager.GetString(StringTable.GetString(178996), _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property LocalizedString778() As String
        Get
            Return ResourceManager.GetString(StringTable.GetString(179005), _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property LocalizedString779() As String
        Get
            Return ResourceManager.GetString(StringTable.GetString(179014), _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property LocalizedString78() As String
        Get
            Return ResourceManager.GetString(StringTable.GetString(179023), _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property LocalizedString780() As String
        Get
            Return ResourceManager.GetString(StringTable.GetString(179030), _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property LocalizedString781() As String
        Get
            Return ResourceManager.GetString(StringTable.GetString(179039), _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property LocalizedString782() As String
        Get
            Return ResourceManager.GetString(StringTable.GetString(179048), _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property LocalizedString783() As String
        Get
            Return ResourceManager.GetString(StringTable.GetString(179057), _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property LocalizedString784() As String
        Get
            Return ResourceManager.GetString(StringTable.GetString(179066), _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property LocalizedString785() As String
        Get
            Return ResourceManager.GetString(StringTable.GetString(179075), _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property LocalizedString786() As String
        Get
            Return ResourceManager.GetString(StringTable.GetString(179084), _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property LocalizedString787() As String
        Get
            Return ResourceManager.GetString(StringTable.GetString(179093), _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property LocalizedString788() As String
        Get
            Return ResourceManager.GetString(StringTable.GetString(179102), _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property LocalizedString789() As String
        Get
            Return ResourceManager.GetString(StringTable.GetString(179111), _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property LocalizedString79() As String
        Get
            Return ResourceManager.GetString(StringTable.GetString(179120), _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property LocalizedString790() As String
        Get
            Return ResourceManager.GetString(StringTable.GetString(179127), _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property LocalizedString791() As String
        Get
            Return ResourceManager.GetString(StringTable.GetString(179136), _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property LocalizedString792() As String
        Get
            Return ResourceManager.GetString(StringTable.GetString(179145), _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property LocalizedString793() As String
        Get
            Return ResourceManager.GetString(StringTable.GetString(179154), _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property LocalizedString794() As String
        Get
            Return ResourceManager.GetString(StringTable.GetString(179163), _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property LocalizedString795() As String
        Get
            Return ResourceManager.GetString(StringTable.GetString(179172), _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property LocalizedString796() As String
        Get
            Return ResourceManager.GetString(StringTable.GetString(179181), _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property LocalizedString797() As String
        Get
            Return ResourceManager.GetString(StringTable.GetString(179190), _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property LocalizedString798() As String
        Get
            Return ResourceManager.GetString(StringTable.GetString(179199), _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property LocalizedString799() As String
        Get
            Return ResourceManager.GetString(StringTable.GetString(179208), _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property LocalizedString8() As String
        Get
            Return ResourceManager.GetString(StringTable.GetString(179217), _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property LocalizedString80() As String
        Get
            Return ResourceManager.GetString(StringTable.GetString(179222), _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property LocalizedString800() As String
        Get
            Return ResourceManager.GetString(StringTable.GetString(179229), _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property LocalizedString801() As String
        Get
            Return ResourceManager.GetString(StringTable.GetString(179238), _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property LocalizedString802() As String
        Get
            Return ResourceManager.GetString(StringTable.GetString(179247), _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property LocalizedString803() As String
        Get
            Return ResourceManager.GetString(StringTable.GetString(179256), _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property LocalizedString804() As String
        Get
            Return ResourceManager.GetString(StringTable.GetString(179265), _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property LocalizedString805() As String
        Get
            Return ResourceManager.GetString(StringTable.GetString(179274), _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property LocalizedString806() As String
        Get
            Return ResourceManager.GetString(StringTable.GetString(179283), _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property LocalizedString807() As String
        Get
            Return ResourceManager.GetString(StringTable.GetString(179292), _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property LocalizedString808() As String
        Get
            Return ResourceManager.GetString(StringTable.GetString(179301), _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property LocalizedString809() As String
        Get
            Return ResourceManager.GetString(StringTable.GetString(179310), _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property LocalizedString81() As String
        Get
            Return ResourceManager.GetString(StringTable.GetString(179319), _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property LocalizedString810() As String
        Get
            Return ResourceManager.GetString(StringTable.GetString(179326), _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property LocalizedString811() As String
        Get
            Return ResourceManager.GetString(StringTable.GetString(179335), _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property LocalizedString812() As String
        Get
            Return ResourceManager.GetString(StringTable.GetString(179344), _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property LocalizedString813() As String
        Get
            Return ResourceManager.GetString(StringTable.GetString(179353), _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property LocalizedString814() As String
        Get
            Return ResourceManager.GetString(StringTable.GetString(179362), _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property LocalizedString815() As String
        Get
            Return ResourceManager.GetString(StringTable.GetString(179371), _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property LocalizedString816() As String
        Get
            Return ResourceManager.GetString(StringTable.GetString(179380), _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property LocalizedString817() As String
        Get
            Return ResourceManager.GetString(StringTable.GetString(179389), _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property LocalizedString818() As String
        Get
            Return ResourceManager.GetString(StringTable.GetString(179398), _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property LocalizedString819() As String
        Get
            Return ResourceManager.GetString(StringTable.GetString(179407), _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property LocalizedString82() As String
        Get
            Return ResourceManager.GetString(StringTable.GetString(179416), _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property LocalizedString820() As String
        Get
            Return ResourceManager.GetString(StringTable.GetString(179423), _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property LocalizedString821() As String
        Get
            Return ResourceManager.GetString(StringTable.GetString(179432), _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property LocalizedString822() As String
        Get
            Return ResourceManager.GetString(StringTable.GetString(179441), _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property LocalizedString823() As String
        Get
            Return ResourceManager.GetString(StringTable.GetString(179450), _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property LocalizedString824() As String
        Get
            Return ResourceManager.GetString(StringTable.GetString(179459), _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property LocalizedString825() As String
        Get
            Return ResourceManager.GetString(StringTable.GetString(179468), _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property LocalizedString826() As String
        Get
            Return ResourceManager.GetString(StringTable.GetString(179477), _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property LocalizedString827() As String
        Get
            Return ResourceManager.GetString(StringTable.GetString(179486), _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property LocalizedString828() As String
        Get
            Return ResourceManager.GetString(StringTable.GetString(179495), _resourceCulture)
        End Get
    End Property
End Class
