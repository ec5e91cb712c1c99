'''<summary>
'''  A strongly-typed resource class, for looking up localized strings, etc.
'''</summary>
Partial Friend Class LocalizedStrings
	
	Friend Shared ReadOnly Property Message397() As String
		Get
			Return App.LocalizedStrings.ResourceManager.GetString(App.StringTable.GetString(175290), App.LocalizedStrings._resourceCulture)
		End Get
	End Property
	
	Friend Shared ReadOnly Property Message398() As String
		Get
			Return App.LocalizedStrings.ResourceManager.GetString(App.StringTable.GetString(175299), App.LocalizedStrings._resourceCulture)
		End Get
	End Property
	
	Friend Shared ReadOnly Property Message399() As String
		Get
			Return App.LocalizedStrings.ResourceManager.GetString(App.StringTable.GetString(175308), App.LocalizedStrings._resourceCulture)
		End Get
	End Property
	
	Friend Shared ReadOnly Property Message4() As String
		Get
			Return App.LocalizedStrings.ResourceManager.GetString(App.StringTable.GetString(175317), App.LocalizedStrings._resourceCulture)
		End Get
	End Property
	
	Friend Shared ReadOnly Property Message40() As String
		Get
			Return App.LocalizedStrings.ResourceManager.GetString(App.StringTable.GetString(175322), App.LocalizedStrings._resourceCulture)
		End Get
	End Property
	
	Friend Shared ReadOnly Property Message400() As String
		Get
			Return App.LocalizedStrings.ResourceManager.GetString(App.StringTable.GetString(175329), App.LocalizedStrings._resourceCulture)
		End Get
	End Property
	
	Friend Shared ReadOnly Property Message401() As String
		Get
			Return App.LocalizedStrings.ResourceManager.GetString(App.StringTable.GetString(175338), App.LocalizedStrings._resourceCulture)
		End Get
	End Property
	
	Friend Shared ReadOnly Property Message402() As String
		Get
			Return App.LocalizedStrings.ResourceManager.GetString(App.StringTable.GetString(175347), App.LocalizedStrings._resourceCulture)
		End Get
	End Property
	
	Friend Shared ReadOnly Property Message403() As String
		Get
			Return App.LocalizedStrings.ResourceManager.GetString(App.StringTable.GetString(175356), App.LocalizedStrings._resourceCulture)
		End Get
	End Property
	
	Friend Shared ReadOnly Property Message404() As String
		Get
			Return App.LocalizedStrings.ResourceManager.GetString(App.StringTable.GetString(175365), App.LocalizedStrings._resourceCulture)
		End Get
	End Property
	
	Friend Shared ReadOnly Property Message405() As String
		Get
			Return App.LocalizedStrings.ResourceManager.GetString(App.StringTable.GetString(175374), App.LocalizedStrings._resourceCulture)
		End Get
	End Property
	
	Friend Shared ReadOnly Property Message406() As String
		Get
			Return App.LocalizedStrings.ResourceManager.GetString(App.StringTable.GetString(175383), App.LocalizedStrings._resourceCulture)
		End Get
	End Property
	
	Friend Shared ReadOnly Property Message407() As String
		Get
			Return App.LocalizedStrings.ResourceManager.GetString(App.StringTable.GetString(175392), App.LocalizedStrings._resourceCulture)
		End Get
	End Property
	
	Friend Shared ReadOnly Property Message408() As String
		Get
			Return App.LocalizedStrings.ResourceManager.GetString(App.StringTable.GetString(175401), App.LocalizedStrings._resourceCulture)
		End Get
	End Property
	
	Friend Shared ReadOnly Property Message409() As String
		Get
			Return App.LocalizedStrings.ResourceManager.GetString(App.StringTable.GetString(175410), App.LocalizedStrings._resourceCulture)
		End Get
	End Property
	
	Friend Shared ReadOnly Property Message41() As String
		Get
			Return App.LocalizedStrings.ResourceManager.GetString(App.StringTable.GetString(175419), App.LocalizedStrings._resourceCulture)
		End Get
	End Property
	
	Friend Shared ReadOnly Property Message410() As String
		Get
			Return App.LocalizedStrings.ResourceManager.GetString(App.StringTable.GetString(175426), App.LocalizedStrings._resourceCulture)
		End Get
	End Property
	
	Friend Shared ReadOnly Property Message411() As String
		Get
			Return App.LocalizedStrings.ResourceManager.GetString(App.StringTable.GetString(175435), App.LocalizedStrings._resourceCulture)
		End Get
	End Property
	
	Friend Shared ReadOnly Property Message412() As String
		Get
			Return App.LocalizedStrings.ResourceManager.GetString(App.StringTable.GetString(175444), App.LocalizedStrings._resourceCulture)
		End Get
	End Property
	
	Friend Shared ReadOnly Property Message413() As String
		Get
			Return App.LocalizedStrings.ResourceManager.GetString(App.StringTable.GetString(175453), App.LocalizedStrings._resourceCulture)
		End Get
	End Property
	
	Friend Shared ReadOnly Property Message414() As String
		Get
			Return App.LocalizedStrings.ResourceManager.GetString(App.StringTable.GetString(175462), App.LocalizedStrings._resourceCulture)
		End Get
	End Property
	
	Friend Shared ReadOnly Property Message415() As String
		Get
			Return App.LocalizedStrings.ResourceManager.GetString(App.StringTable.GetString(175471), App.LocalizedStrings._resourceCulture)
		End Get
	End Property
	
	Friend Shared ReadOnly Property Message416() As String
		Get
			Return App.LocalizedStrings.ResourceManager.GetString(App.StringTable.GetString(175480), App.LocalizedStrings._resourceCulture)
		End Get
	End Property
	
	Friend Shared ReadOnly Property Message417() As String
		Get
			Return App.LocalizedStrings.ResourceManager.GetString(App.StringTable.GetString(175489), App.LocalizedStrings._resourceCulture)
		End Get
	End Property
	
	Friend Shared ReadOnly Property Message418() As String
		Get
			Return App.LocalizedStrings.ResourceManager.GetString(App.StringTable.GetString(175498), App.LocalizedStrings._resourceCulture)
		End Get
	End Property
	
	Friend Shared ReadOnly Property Message419() As String
		Get
			Return App.LocalizedStrings.ResourceManager.GetString(App.StringTable.GetString(175507), App.LocalizedStrings._resourceCulture)
		End Get
	End Property
	
	Friend Shared ReadOnly Property Message42() As String
		Get
			Return App.LocalizedStrings.ResourceManager.GetString(App.StringTable.GetString(175516), App.LocalizedStrings._resourceCulture)
		End Get
	End Property
	
	Friend Shared ReadOnly Property Message420() As String
		Get
			Return App.LocalizedStrings.ResourceManager.GetString(App.StringTable.GetString(175523), App.LocalizedStrings._resourceCulture)
		End Get
	End Property
	
	Friend Shared ReadOnly Property Message421() As String
		Get
			Return App.LocalizedStrings.ResourceManager.GetString(App.StringTable.GetString(175532), App.LocalizedStrings._resourceCulture)
		End Get
	End Property
	
	Friend Shared ReadOnly Property Message422() As String
		Get
			Return App.LocalizedStrings.ResourceManager.GetString(App.StringTable.GetString(175541), App.LocalizedStrings._resourceCulture)
		End Get
	End Property
	
	Friend Shared ReadOnly Property Message423() As String
		Get
			Return App.LocalizedStrings.ResourceManager.GetString(App.StringTable.GetString(175550), App.LocalizedStrings._resourceCulture)
		End Get
	End Property
	
	Friend Shared ReadOnly Property Message424() As String
		Get
			Return App.LocalizedStrings.ResourceManager.GetString(App.StringTable.GetString(175559), App.LocalizedStrings._resourceCulture)
		End Get
	End Property
	
	Friend Shared ReadOnly Property Message425() As String
		Get
			Return App.LocalizedStrings.ResourceManager.GetString(App.StringTable.GetString(175568), App.LocalizedStrings._resourceCulture)
		End Get
	End Property
	
	Friend Shared ReadOnly Property Message426() As String
		Get
			Return App.LocalizedStrings.ResourceManager.GetString(App.StringTable.GetString(175577), App.LocalizedStrings._resourceCulture)
		End Get
	End Property
	
	Friend Shared ReadOnly Property Message427() As String
		Get
			Return App.LocalizedStrings.ResourceManager.GetString(App.StringTable.GetString(175586), App.LocalizedStrings._resourceCulture)
		End Get
	End Property
	
	Friend Shared ReadOnly Property Message428() As String
		Get
			Return App.LocalizedStrings.ResourceManager.GetString(App.StringTable.GetString(175595), App.LocalizedStrings._resourceCulture)
		End Get
	End Property
	
	Friend Shared ReadOnly Property Message429() As String
		Get
			Return App.LocalizedStrings.ResourceManager.GetString(App.StringTable.GetString(175604), App.LocalizedStrings._resourceCulture)
		End Get
	End Property
	
	Friend Shared ReadOnly Property Message43() As String
		Get
			Return App.LocalizedStrings.ResourceManager.GetString(App.StringTable.GetString(175613), App.LocalizedStrings._resourceCulture)
		End Get
	End Property
	
	Friend Shared ReadOnly Property Message430() As String
		Get
			Return App.LocalizedStrings.ResourceManager.GetString(App.StringTable.GetString(175620), App.LocalizedStrings._resourceCulture)
		End Get
	End Property
	
	Friend Shared ReadOnly Property Message431() As String
		Get
			Return App.LocalizedStrings.ResourceManager.GetString(App.StringTable.GetString(175629), App.LocalizedStrings._resourceCulture)
		End Get
	End Property
	
	Friend Shared ReadOnly Property Message432() As String
		Get
			Return App.LocalizedStrings.ResourceManager.GetString(App.StringTable.GetString(175638), App.LocalizedStrings._resourceCulture)
		End Get
	End Property
	
	Friend Shared ReadOnly Property Message433() As String
		Get
			Return App.LocalizedStrings.ResourceManager.GetString(App.StringTable.GetString(175647), App.LocalizedStrings._resourceCulture)
		End Get
	End Property
	
	Friend Shared ReadOnly Property Message434() As String
		Get
			Return App.LocalizedStrings.ResourceManager.GetString(App.StringTable.GetString(175656), App.LocalizedStrings._resourceCulture)
		End Get
	End Property
	
	Friend Shared ReadOnly Property Message435() As String
		Get
			Return App.LocalizedStrings.ResourceManager.GetString(App.StringTable.GetString(175665), App.LocalizedStrings._resourceCulture)
		End Get
	End Property
	
	Friend Shared ReadOnly Property Message436() As String
		Get
			Return App.LocalizedStrings.ResourceManager.GetString(App.StringTable.GetString(175674), App.LocalizedStrings._resourceCulture)
		End Get
	End Property
	
	Friend Shared ReadOnly Property Message437() As String
		Get
			Return App.LocalizedStrings.ResourceManager.GetString(App.StringTable.GetString(175683), App.LocalizedStrings._resourceCulture)
		End Get
	End Property
	
	Friend Shared ReadOnly Property Message438() As String
		Get
			Return App.LocalizedStrings.ResourceManager.GetString(App.StringTable.GetString(175692), App.LocalizedStrings._resourceCulture)
		End Get
	End Property
	
	Friend Shared ReadOnly Property Message439() As String
		Get
			Return App.LocalizedStrings.ResourceManager.GetString(App.StringTable.GetString(175701), App.LocalizedStrings._resourceCulture)
		End Get
	End Property
	
	Friend Shared ReadOnly Property Message44() As String
		Get
			Return App.LocalizedStrings.ResourceManager.GetString(App.StringTable.GetString(175710), App.LocalizedStrings._resourceCulture)
		End Get
	End Property
	
	Friend Shared ReadOnly Property Message440() As String
		Get
			Return App.LocalizedStrings.ResourceManager.GetString(App.StringTable.GetString(175717), App.LocalizedStrings._resourceCulture)
		End Get
	End Property
	
	Friend Shared ReadOnly Property Message441() As String
		Get
			Return App.LocalizedStrings.ResourceManager.GetString(App.StringTable.GetString(175726), App.LocalizedStrings._resourceCulture)
		End Get
	End Property
	
	Friend Shared ReadOnly Property Message442() As String
		Get
			Return App.LocalizedStrings.ResourceManager.GetString(App.StringTable.GetString(175735), App.LocalizedStrings._resourceCulture)
		End Get
	End Property
	
	Friend Shared ReadOnly Property Message443() As String
		Get
			Return App.LocalizedStrings.ResourceManager.GetString(App.StringTable.GetString(175744), App.LocalizedStrings._resourceCulture)
		End Get
	End Property
	
	Friend Shared ReadOnly Property Message444() As String
		Get
			Return App.LocalizedStrings.ResourceManager.GetString(App.StringTable.GetString(175753), App.LocalizedStrings._resourceCulture)
		End Get
	End Property
	
	Friend Shared ReadOnly Property Message445() As String
		Get
			Return App.LocalizedStrings.ResourceManager.GetString(App.StringTable.GetString(175762), App.LocalizedStrings._resourceCulture)
		End Get
	End Property
	
	Friend Shared ReadOnly Property Message446() As String
		Get
			Return App.LocalizedStrings.ResourceManager.GetString(App.StringTable.GetString(175771), App.LocalizedStrings._resourceCulture)
		End Get
	End Property
	
	Friend Shared ReadOnly Property Message447() As String
		Get
			Return App.LocalizedStrings.ResourceManager.GetString(App.StringTable.GetString(175780), App.LocalizedStrings._resourceCulture)
		End Get
	End Property
	
	Friend Shared ReadOnly Property Message448() As String
		Get
			Return App.LocalizedStrings.ResourceManager.GetString(App.StringTable.GetString(175789), App.LocalizedStrings._resourceCulture)
		End Get
	End Property
	
	Friend Shared ReadOnly Property Message449() As String
		Get
			Return App.LocalizedStrings.ResourceManager.GetString(App.StringTable.GetString(175798), App.LocalizedStrings._resourceCulture)
		End Get
	End Property
	
	Friend Shared ReadOnly Property Message45() As String
		Get
			Return App.LocalizedStrings.ResourceManager.GetString(App.StringTable.GetString(175807), App.LocalizedStrings._resourceCulture)
		End Get
	End Property
	
	Friend Shared ReadOnly Property Message450() As String
		Get
			Return App.LocalizedStrings.ResourceManager.GetString(App.StringTable.GetString(175814), App.LocalizedStrings._resourceCulture)
		End Get
	End Property
	
	Friend Shared ReadOnly Property Message451() As String
		Get
			Return App.LocalizedStrings.ResourceManager.GetString(App.StringTable.GetString(175823), App.LocalizedStrings._resourceCulture)
		End Get
	End Property
	
	Friend Shared ReadOnly Property Message452() As String
		Get
			Return App.LocalizedStrings.ResourceManager.GetString(App.StringTable.GetString(175832), App.LocalizedStrings._resourceCulture)
		End Get
	End Property
	
	Friend Shared ReadOnly Property Message453() As String
		Get
			Return App.LocalizedStrings.ResourceManager.GetString(App.StringTable.GetString(175841), App.LocalizedStrings._resourceCulture)
		End Get
	End Property
	
	Friend Shared ReadOnly Property Message454() As String
		Get
			Return App.LocalizedStrings.ResourceManager.GetString(App.StringTable.GetString(175850), App.LocalizedStrings._resourceCulture)
		End Get
	End Property
	
	Friend Shared ReadOnly Property Message455() As String
		Get
			Return App.LocalizedStrings.ResourceManager.GetString(App.StringTable.GetString(175859), App.LocalizedStrings._resourceCulture)
		End Get
	End Property
	
	Friend Shared ReadOnly Property Message456() As String
		Get
			Return App.LocalizedStrings.ResourceManager.GetString(App.StringTable.GetString(175868), App.LocalizedStrings._resourceCulture)
		End Get
	End Property
	
	Friend Shared ReadOnly Property Message457() As String
		Get
			Return App.LocalizedStrings.ResourceManager.GetString(App.StringTable.GetString(175877), App.LocalizedStrings._resourceCulture)
		End Get
	End Property
	
	Friend Shared ReadOnly Property Message458() As String
		Get
			Return App.LocalizedStrings.ResourceManager.GetString(App.StringTable.GetString(175886), App.LocalizedStrings._resourceCulture)
		End Get
	End Property
	
	Friend Shared ReadOnly Property Message459() As String
		Get
			Return App.LocalizedStrings.ResourceManager.GetString(App.StringTable.GetString(175895), App.LocalizedStrings._resourceCulture)
		End Get
	End Property
	
	Friend Shared ReadOnly Property Message46() As String
		Get
			Return App.LocalizedStrings.ResourceManager.GetString(App.StringTable.GetString(175904), App.LocalizedStrings._resourceCulture)
		End Get
	End Property
	
	Friend Shared ReadOnly Property Message460() As String
		Get
			Return App.LocalizedStrings.ResourceManager.GetString(App.StringTable.GetString(175911), App.LocalizedStrings._resourceCulture)
		End Get
	End Property
	
	Friend Shared ReadOnly Property Message461() As String
		Get
			Return App.LocalizedStrings.ResourceManager.GetString(App.StringTable.GetString(175920), App.LocalizedStrings._resourceCulture)
		End Get
	End Property
	
	Friend Shared ReadOnly Property Message462() As String
		Get
			Return App.LocalizedStrings.ResourceManager.GetString(App.StringTable.GetString(175929), App.LocalizedStrings._resourceCulture)
		End Get
	End Property
	
	Friend Shared ReadOnly Property Message463() As String
		Get
			Return App.LocalizedStrings.ResourceManager.GetString(App.StringTable.GetString(175938), App.LocalizedStrings._resourceCulture)
		End Get
	End Property
	
	Friend Shared ReadOnly Property Message464() As String
		Get
			Return App.LocalizedStrings.ResourceManager.GetString(App.StringTable.GetString(175947), App.LocalizedStrings._resourceCulture)
		End Get
	End Property
	
	Friend Shared ReadOnly Property Message465() As String
		Get
			Return App.LocalizedStrings.ResourceManager.GetString(App.StringTable.GetString(175956), App.LocalizedStrings._resourceCulture)
		End Get
	End Property
	
	Friend Shared ReadOnly Property Message466() As String
		Get
			Return App.LocalizedStrings.ResourceManager.GetString(App.StringTable.GetString(175965), App.LocalizedStrings._resourceCulture)
		End Get
	End Property
	
	Friend Shared ReadOnly Property Message467() As String
		Get
			Return App.LocalizedStrings.ResourceManager.GetString(App.StringTable.GetString(175974), App.LocalizedStrings._resourceCulture)
		End Get
	End Property
	
	Friend Shared ReadOnly Property Message468() As String
		Get
			Return App.LocalizedStrings.ResourceManager.GetString(App.StringTable.GetString(175983), App.LocalizedStrings._resourceCulture)
		End Get
	End Property
	
	Friend Shared ReadOnly Property Message469() As String
		Get
			Return App.LocalizedStrings.ResourceManager.GetString(App.StringTable.GetString(175992), App.LocalizedStrings._resourceCulture)
		End Get
	End Property
	
	Friend Shared ReadOnly Property Message47() As String
		Get
			Return App.LocalizedStrings.ResourceManager.GetString(App.StringTable.GetString(176001), App.LocalizedStrings._resourceCulture)
		End Get
	End Property
	
	Friend Shared ReadOnly Property Message470() As String
		Get
			Return App.LocalizedStrings.ResourceManager.GetString(App.StringTable.GetString(176008), App.LocalizedStrings._resourceCulture)
		End Get
	End Property
	
	Friend Shared ReadOnly Property Message471() As String
		Get
			Return App.LocalizedStrings.ResourceManager.GetString(App.StringTable.GetString(176017), App.LocalizedStrings._resourceCulture)
		End Get
	End Property
	
	Friend Shared ReadOnly Property Message472() As String
		Get
			Return App.LocalizedStrings.ResourceManager.GetString(App.StringTable.GetString(176026), App.LocalizedStrings._resourceCulture)
		End Get
	End Property
	
	Friend Shared ReadOnly Property Message473() As String
		Get
			Return App.LocalizedStrings.ResourceManager.GetString(App.StringTable.GetString(176035), App.LocalizedStrings._resourceCulture)
		End Get
	End Property
	
	Friend Shared ReadOnly Property Message474() As String
		Get
			Return App.LocalizedStrings.ResourceManager.GetString(App.StringTable.GetString(176044), App.LocalizedStrings._resourceCulture)
		End Get
	End Property
	
	Friend Shared ReadOnly Property Message475() As String
		Get
			Return App.LocalizedStrings.ResourceManager.GetString(App.StringTable.GetString(176053), App.LocalizedStrings._resourceCulture)
		End Get
	End Property
	
	Friend Shared ReadOnly Property Message476() As String
		Get
			Return App.LocalizedStrings.ResourceManager.GetString(App.StringTable.GetString(176062), App.LocalizedStrings._resourceCulture)
		End Get
	End Property
	
	Friend Shared ReadOnly Property Message477() As String
		Get
			Return App.LocalizedStrings.ResourceManager.GetString(App.StringTable.GetString(176071), App.LocalizedStrings._resourceCulture)
		End Get
	End Property
	
	Friend Shared ReadOnly Property Message478() As String
		Get
			Return App.LocalizedStrings.ResourceManager.GetString(App.StringTable.GetString(176080), App.LocalizedStrings._resourceCulture)
		End Get
	End Property
	
	Friend Shared ReadOnly Property Message479() As String
		Get
			Return App.LocalizedStrings.ResourceManager.GetString(App.StringTable.GetString(176089), App.LocalizedStrings._resourceCulture)
		End Get
	End Property
	
	Friend Shared ReadOnly Property Message48() As String
		Get
			Return App.LocalizedStrings.ResourceManager.GetString(App.StringTable.GetString(176098), App.LocalizedStrings._resourceCulture)
		End Get
	End Property
	
	Friend Shared ReadOnly Property Message480() As String
		Get
			Return App.LocalizedStrings.ResourceManager.GetString(App.StringTable.GetString(176105), App.LocalizedStrings._resourceCulture)
		End Get
	End Property
	
	Friend Shared ReadOnly Property Message481() As String
		Get
			Return App.LocalizedStrings.ResourceManager.GetString(App.StringTable.GetString(176114), App.LocalizedStrings._resourceCulture)
		End Get
	End Property
	
	Friend Shared ReadOnly Property Message482() As String
		Get
			Return App.LocalizedStrings.ResourceManager.GetString(App.StringTable.GetString(176123), App.LocalizedStrings._resourceCulture)
		End Get
	End Property
	
	Friend Shared ReadOnly Property Message483() As String
		Get
			Return App.LocalizedStrings.ResourceManager.GetString(App.StringTable.GetString(176132), App.LocalizedStrings._resourceCulture)
		End Get
	End Property
	
	Friend Shared ReadOnly Property Message484() As String
		Get
			Return App.LocalizedStrings.ResourceManager.GetString(App.StringTable.GetString(176141), App.LocalizedStrings._resourceCulture)
		End Get
	End Property
	
	Friend Shared ReadOnly Property Message485() As String
		Get
			Return App.LocalizedStrings.ResourceManager.GetString(App.StringTable.GetString(176150), App.LocalizedStrings._resourceCulture)
		End Get
	End Property
	
	Friend Shared ReadOnly Property Message486() As String
		Get
			Return App.LocalizedStrings.ResourceManager.GetString(App.StringTable.GetString(176159), App.LocalizedStrings._resourceCulture)
		End Get
	End Property
	
	Friend Shared ReadOnly Property Message487() As String
		Get
			Return App.LocalizedStrings.ResourceManager.GetString(App.StringTable.GetString(176168), App.LocalizedStrings._resourceCulture)
		End Get
	End Property
	
	Friend Shared ReadOnly Property Message488() As String
		Get
			Return App.LocalizedStrings.ResourceManager.GetString(App.StringTable.GetString(176177), App.LocalizedStrings._resourceCulture)
		End Get
	End Property
	
	Friend Shared ReadOnly Property Message489() As String
		Get
			Return App.LocalizedStrings.ResourceManager.GetString(App.StringTable.GetString(176186), App.LocalizedStrings._resourceCulture)
		End Get
	End Property
	
	Friend Shared ReadOnly Property Message49() As String
		Get
			Return App.LocalizedStrings.ResourceManager.GetString(App.StringTable.GetString(176195), App.LocalizedStrings._resourceCulture)
		End Get
	End Property
	
	Friend Shared ReadOnly Property Message490() As String
		Get
			Return App.LocalizedStrings.ResourceManager.GetString(App.StringTable.GetString(176202), App.LocalizedStrings._resourceCulture)
		End Get
	End Property
	
	Friend Shared ReadOnly Property Message491() As String
		Get
			Return App.LocalizedStrings.ResourceManager.GetString(App.StringTable.GetString(176211), App.LocalizedStrings._resourceCulture)
		End Get
	End Property
	
	Friend Shared ReadOnly Property Message492() As String
		Get
			Return App.LocalizedStrings.ResourceManager.GetString(App.StringTable.GetString(176220), App.LocalizedStrings._resourceCulture)
		End Get
	End Property
	
	Friend Shared ReadOnly Property Message493() As String
		Get
			Return App.LocalizedStrings.ResourceManager.GetString(App.StringTable.GetString(176229), App.LocalizedStrings._resourceCulture)
		End Get
	End Property
	
	Friend Shared ReadOnly Property Message494() As String
		Get
			Return App.LocalizedStrings.ResourceManager.GetString(App.StringTable.GetString(176238), App.LocalizedStrings._resourceCulture)
		End Get
	End Property
	
	Friend Shared ReadOnly Property Message495() As String
		Get
			Return App.LocalizedStrings.ResourceManager.GetString(App.StringTable.GetString(176247), App.LocalizedStrings._resourceCulture)
		End Get
	End Property
	
	Friend Shared ReadOnly Property Message496() As String
		Get
			Return App.LocalizedStrings.ResourceManager.GetString(App.StringTable.GetString(176256), App.LocalizedStrings._resourceCulture)
		End Get
	End Property
	
	Friend Shared ReadOnly Property Message497() As String
		Get
			Return App.LocalizedStrings.ResourceManager.GetString(App.StringTable.GetString(176265), App.LocalizedStrings._resourceCulture)
		End Get
	End Property
	
	Friend Shared ReadOnly Property Message498() As String
		Get
			Return App.LocalizedStrings.ResourceManager.GetString(App.StringTable.GetString(176274), App.LocalizedStrings._resourceCulture)
		End Get
	End Property
	
	Friend Shared ReadOnly Property Message499() As String
		Get
			Return App.LocalizedStrings.ResourceManager.GetString(App.StringTable.GetString(176283), App.LocalizedStrings._resourceCulture)
		End Get
	End Property
	
	Friend Shared ReadOnly Property Message5() As String
		Get
			Return App.LocalizedStrings.ResourceManager.GetString(App.StringTable.GetString(176292), App.LocalizedStrings._resourceCulture)
		End Get
	End Property
	
	Friend Shared ReadOnly Property Message50() As String
		Get
			Return App.LocalizedStrings.ResourceManager.GetString(App.StringTable.GetString(176297), App.LocalizedStrings._resourceCulture)
		End Get
	End Property
	
	Friend Shared ReadOnly Property Message500() As String
		Get
			Return App.LocalizedStrings.ResourceManager.GetString(App.StringTable.GetString(176304), App.LocalizedStrings._resourceCulture)
		End Get
	End Property
	
	Friend Shared ReadOnly Property Message501() As String
		Get
			Return App.LocalizedStrings.ResourceManager.GetString(App.StringTable.GetString(176313), App.LocalizedStrings._resourceCulture)
		End Get
	End Property
	
	Friend Shared ReadOnly Property Message502() As String
		Get
			Return App.LocalizedStrings.ResourceManager.GetString(App.StringTable.GetString(176322), App.LocalizedStrings._resourceCulture)
		End Get
	End Property
	
	Friend Shared ReadOnly Property Message503() As String
		Get
			Return App.LocalizedStrings.ResourceManager.GetString(App.StringTable.GetString(176331), App.LocalizedStrings._resourceCulture)
		End Get
	End Property
	
End Class
