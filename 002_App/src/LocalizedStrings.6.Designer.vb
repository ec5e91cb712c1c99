Option Strict On
Option Explicit On


Partial Friend Class LocalizedStrings

    Friend Shared ReadOnly Property LocalizedText504() As String
        Get
            Return ResourceManager.GetString("504", _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property LocalizedText505() As String
        Get
            Return ResourceManager.GetString("505", _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property LocalizedText506() As String
        Get
            Return ResourceManager.GetString("506", _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property LocalizedText507() As String
        Get
            Return ResourceManager.GetString("507", _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property LocalizedText508() As String
        Get
            Return ResourceManager.GetString("508", _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property LocalizedText509() As String
        Get
            Return ResourceManager.GetString("509", _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property LocalizedText51() As String
        Get
            Return ResourceManager.GetString("51", _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property LocalizedText510() As String
        Get
            Return ResourceManager.GetString("510", _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property LocalizedText511() As String
        Get
            Return ResourceManager.GetString("511", _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property LocalizedText512() As String
        Get
            Return ResourceManager.GetString("512", _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property LocalizedText513() As String
        Get
            Return ResourceManager.GetString("513", _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property LocalizedText514() As String
        Get
            Return ResourceManager.GetString("514", _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property LocalizedText515() As String
        Get
            Return ResourceManager.GetString("515", _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property LocalizedText516() As String
        Get
            Return ResourceManager.GetString("516", _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property LocalizedText517() As String
        Get
            Return ResourceManager.GetString("517", _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property LocalizedText518() As String
        Get
            Return ResourceManager.GetString("518", _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property LocalizedText519() As String
        Get
            Return ResourceManager.GetString("519", _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property LocalizedText52() As String
        Get
            Return ResourceManager.GetString("52", _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property LocalizedText520() As String
        Get
            Return ResourceManager.GetString("520", _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property LocalizedText521() As String
        Get
            Return ResourceManager.GetString("521", _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property LocalizedText522() As String
        Get
            Return ResourceManager.GetString("522", _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property LocalizedText523() As String
        Get
            Return ResourceManager.GetString("523", _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property LocalizedText524() As String
        Get
            Return ResourceManager.GetString("524", _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property LocalizedText525() As String
        Get
            Return ResourceManager.GetString("525", _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property LocalizedText526() As String
        Get
            Return ResourceManager.GetString("526", _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property LocalizedText527() As String
        Get
            Return ResourceManager.GetString("527", _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property LocalizedText528() As String
        Get
            Return ResourceManager.GetString("528", _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property LocalizedText529() As String
        Get
            Return ResourceManager.GetString("529", _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property LocalizedText53() As String
        Get
            Return ResourceManager.GetString("53", _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property LocalizedText530() As String
        Get
            Return ResourceManager.GetString("530", _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property LocalizedText531() As String
        Get
            Return ResourceManager.GetString("531", _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property LocalizedText532() As String
        Get
            Return ResourceManager.GetString("532", _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property LocalizedText533() As String
        Get
            Return ResourceManager.GetString("533", _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property LocalizedText534() As String
        Get
            Return ResourceManager.GetString("534", _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property LocalizedText535() As String
        Get
            Return ResourceManager.GetString("535", _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property LocalizedText536() As String
        Get
            Return ResourceManager.GetString("536", _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property LocalizedText537() As String
        Get
            Return ResourceManager.GetString("537", _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property LocalizedText538() As String
        Get
            Return ResourceManager.GetString("538", _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property LocalizedText539() As String
        Get
            Return ResourceManager.GetString("539", _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property LocalizedText54() As String
        Get
            Return ResourceManager.GetString("54", _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property LocalizedText540() As String
        Get
            Return ResourceManager.GetString("540", _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property LocalizedText541() As String
        Get
            Return ResourceManager.GetString("541", _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property LocalizedText542() As String
        Get
            Return ResourceManager.GetString("542", _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property LocalizedText543() As String
        Get
            Return ResourceManager.GetString("543", _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property LocalizedText544() As String
        Get
            Return ResourceManager.GetString("544", _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property LocalizedText545() As String
        Get
            Return ResourceManager.GetString("545", _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property LocalizedText546() As String
        Get
            Return ResourceManager.GetString("546", _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property LocalizedText547() As String
        Get
            Return ResourceManager.GetString("547", _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property LocalizedText548() As String
        Get
            Return ResourceManager.GetString("548", _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property LocalizedText549() As String
        Get
            Return ResourceManager.GetString("549", _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property LocalizedText55() As String
        Get
            Return ResourceManager.GetString("55", _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property LocalizedText550() As String
        Get
            Return ResourceManager.GetString("550", _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property LocalizedText551() As String
        Get
            Return ResourceManager.GetString("551", _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property LocalizedText552() As String
        Get
            Return ResourceManager.GetString("552", _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property LocalizedText553() As String
        Get
            Return ResourceManager.GetString("553", _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property LocalizedText554() As String
        Get
            Return ResourceManager.GetString("554", _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property LocalizedText555() As String
        Get
            Return ResourceManager.GetString("555", _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property LocalizedText556() As String
        Get
            Return ResourceManager.GetString("556", _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property LocalizedText557() As String
        Get
            Return ResourceManager.GetString("557", _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property LocalizedText558() As String
        Get
            Return ResourceManager.GetString("558", _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property LocalizedText559() As String
        Get
            Return ResourceManager.GetString("559", _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property LocalizedText56() As String
        Get
            Return ResourceManager.GetString("56", _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property LocalizedText560() As String
        Get
            Return ResourceManager.GetString("560", _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property LocalizedText561() As String
        Get
            Return ResourceManager.GetString("561", _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property LocalizedText562() As String
        Get
            Return ResourceManager.GetString("562", _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property LocalizedText563() As String
        Get
            Return ResourceManager.GetString("563", _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property LocalizedText564() As String
        Get
            Return ResourceManager.GetString("564", _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property LocalizedText565() As String
        Get
            Return ResourceManager.GetString("565", _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property LocalizedText566() As String
        Get
            Return ResourceManager.GetString("566", _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property LocalizedText567() As String
        Get
            Return ResourceManager.GetString("567", _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property LocalizedText568() As String
        Get
            Return ResourceManager.GetString("568", _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property LocalizedText569() As String
        Get
            Return ResourceManager.GetString("569", _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property LocalizedText57() As String
        Get
            Return ResourceManager.GetString("57", _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property LocalizedText570() As String
        Get
            Return ResourceManager.GetString("570", _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property LocalizedText571() As String
        Get
            Return ResourceManager.GetString("571", _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property LocalizedText572() As String
        Get
            Return ResourceManager.GetString("572", _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property LocalizedText573() As String
        Get
            Return ResourceManager.GetString("573", _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property LocalizedText574() As String
        Get
            Return ResourceManager.GetString("574", _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property LocalizedText575() As String
        Get
            Return ResourceManager.GetString("575", _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property LocalizedText576() As String
        Get
            Return ResourceManager.GetString("576", _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property LocalizedText577() As String
        Get
            Return ResourceManager.GetString("577", _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property LocalizedText578() As String
        Get
            Return ResourceManager.GetString("578", _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property LocalizedText579() As String
        Get
            Return ResourceManager.GetString("579", _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property LocalizedText58() As String
        Get
            Return ResourceManager.GetString("58", _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property LocalizedText580() As String
        Get
            Return ResourceManager.GetString("580", _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property LocalizedText581() As String
        Get
            Return ResourceManager.GetString("581", _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property LocalizedText582() As String
        Get
            Return ResourceManager.GetString("582", _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property LocalizedText583() As String
        Get
            Return ResourceManager.GetString("583", _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property LocalizedText584() As String
        Get
            Return ResourceManager.GetString("584", _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property LocalizedText585() As String
        Get
            Return ResourceManager.GetString("585", _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property LocalizedText586() As String
        Get
            Return ResourceManager.GetString("586", _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property LocalizedText587() As String
        Get
            Return ResourceManager.GetString("587", _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property LocalizedText588() As String
        Get
            Return ResourceManager.GetString("588", _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property LocalizedText589() As String
        Get
            Return ResourceManager.GetString("589", _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property LocalizedText59() As String
        Get
            Return ResourceManager.GetString("59", _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property LocalizedText590() As String
        Get
            Return ResourceManager.GetString("590", _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property LocalizedText591() As String
        Get
            Return ResourceManager.GetString("591", _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property LocalizedText592() As String
        Get
            Return ResourceManager.GetString("592", _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property LocalizedText593() As String
        Get
            Return ResourceManager.GetString("593", _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property LocalizedText594() As String
        Get
            Return ResourceManager.GetString("594", _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property LocalizedText595() As String
        Get
            Return ResourceManager.GetString("595", _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property LocalizedText596() As String
        Get
            Return ResourceManager.GetString("596", _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property LocalizedText597() As String
        Get
            Return ResourceManager.GetString("597", _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property LocalizedText598() As String
        Get
            Return ResourceManager.GetString("598", _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property LocalizedText599() As String
        Get
            Return ResourceManager.GetString("599", _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property LocalizedText6() As String
        Get
            Return ResourceManager.GetString("6", _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property LocalizedText60() As String
        Get
            Return ResourceManager.GetString("60", _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property LocalizedText600() As String
        Get
            Return ResourceManager.GetString("600", _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property LocalizedText601() As String
        Get
            Return ResourceManager.GetString("601", _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property LocalizedText602() As String
        Get
            Return ResourceManager.GetString("602", _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property LocalizedText603() As String
        Get
            Return ResourceManager.GetString("603", _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property LocalizedText604() As String
        Get
            Return ResourceManager.GetString("604", _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property LocalizedText605() As String
        Get
            Return ResourceManager.GetString("605", _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property LocalizedText606() As String
        Get
            Return ResourceManager.GetString("606", _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property LocalizedText607() As String
        Get
            Return ResourceManager.GetString("607", _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property LocalizedText608() As String
        Get
            Return ResourceManager.GetString("608", _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property LocalizedText609() As String
        Get
            Return ResourceManager.GetString("609", _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property LocalizedText61() As String
        Get
            Return ResourceManager.GetString("61", _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property LocalizedText610() As String
        Get
            Return ResourceManager.GetString("610", _resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property LocalizedText611() As String
        Get
            Return ResourceManager.GetString("611", _resourceCulture)
        End Get
    End Property
End Class
