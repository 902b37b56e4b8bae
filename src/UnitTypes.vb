''' <summary>
''' Lists unit labels for degrees, dollars, slope, area, velocity, length, depth, intensity, flow
''' and volume. Values are implicit, so eNone is 0 and each later member is one above its
''' predecessor.
''' </summary>
Public Enum UnitTypes
    eNone
    eCustomReport__Deg_
    eCustomReport_dollarBracket
    eStormApp__CBracket
    eStormApp__min_Brackets
    eStormApp_PercentBracket
    emainmenu__meterSlopeUnit
    emainmenu__acreUnitWithBracket_
    emainmenu__hektareUnit_
    emainmenu__ftSlopeUnit_
    emainmenu__squrefootUnitWithBracket_
    emainmenu__sqMeterUnit_
    emainmenu__ftPerSecVelocyUnit
    emainmenu__m_Per_s_velocity
    emainmenu__ftUnitWithBracket_
    emainmenu__meterUnit_
    emainmenu__inchUnitWithBracket_
    emainmenu__mmUnit_
    emainmenu__in_Per_hr_IntensityUnit
    emainmenu__cm_Per_h_IntensityUnit
    ''' <summary>
    ''' By position, cfsUnitWithBracket_ is 20 and cmsUnit_ is 21; reordering members above would
    ''' change both.
    ''' </summary>
    emainmenu__cfsUnitWithBracket_
    emainmenu__cmsUnit_
    emainmenu__cftVolumeUnit_
    emainmenu__cum_VoumeUnit
End Enum
