Option Strict Off
Option Explicit On
Partial Public Class RadarForm
	Inherits System.Windows.Forms.Form

	''' <summary>
	''' Fills every lookup table in one pass. All the site arrays are parallel: one index is one
	''' station in every array. The highest index written is 157, so each site array needs an upper
	''' bound of at least 157, and satloc at least 35. A smaller array throws
	''' IndexOutOfRangeException on the first write past its end.
	''' </summary>
	Sub sitearraydata()
		'US Radar Sites

		rs_city(0) = "Radar"
		' Slot 0 gets only a city and a state. No code, X, Y, elevation, lon, lat or PixelSizes is
		' written for index 0 here, so those elements keep whatever they held before this call.
		rs_state(0) = "National"
		' Stations from here on run alphabetically by the state text as written, and the index is
		' the only link between arrays. Inserting a station mid-list means renumbering every later
		' entry in both this block and the lon/lat block below. Otherwise the arrays fall out of
		' step.
		_radarSites(1) = "BMX"
		' RadarSiteX grows eastward and RadarSiteY grows southward among the mainland stations.
		' For example, Caribou is at (582, 39) and Key West at (452, 254).
		RadarSiteX(1) = 400
		' Birmingham and Montgomery show both axes at work. Montgomery sits at (410, 172), 10
		' units right of and 9 units below Birmingham's (400, 163). X and Y live in separate
		' arrays, so a position is complete only once both are written at the same index.
		RadarSiteY(1) = 163
		' Elevations are stored as display text with comma group separators, for example "1,760"
		' and "10,600". Integer.Parse with its default style rejects the comma, so numeric use
		' needs NumberStyles.AllowThousands or similar.
		_siteElevations(1) = "645"
		' City text is for display, not a lookup key. It can name two places joined by " / ", as
		' at entries 28, 136, 142, 147 and 148, so any split or match on city text has to allow
		' for that form.
		rs_city(1) = "Birmingham"
		' Within one state the entries are not sorted by city or by code. Alabama runs Birmingham,
		' Montgomery, Fort Rucker, Mobile, Huntsville, with codes BMX, MXX, EOX, MOB, HTX. Finding
		' a station by code therefore means scanning the indices rather than bisecting them.
		rs_state(1) = "Alabama"

		' Every non-empty code in the table is exactly three capital letters. The emptied slots
		' 110, 118 and 149 hold an empty string instead, so a length test of 3 tells live stations
		' from gaps.
		_radarSites(2) = "MXX"
		RadarSiteX(2) = 410
		RadarSiteY(2) = 172
		_siteElevations(2) = "400"
		rs_city(2) = "Montgomery"
		rs_state(2) = "Alabama"

		_radarSites(3) = "EOX"
		RadarSiteX(3) = 411
		RadarSiteY(3) = 183
		_siteElevations(3) = "434"
		rs_city(3) = "Fort Rucker"
		rs_state(3) = "Alabama"

		_radarSites(4) = "MOB"
		RadarSiteX(4) = 387
		RadarSiteY(4) = 194
		_siteElevations(4) = "208"
		' Mobile has the largest Y of the five Alabama entries, 194, while Huntsville at entry 5
		' has the smallest, 154.
		rs_city(4) = "Mobile"
		rs_state(4) = "Alabama"

		_radarSites(5) = "HTX"
		RadarSiteX(5) = 408
		RadarSiteY(5) = 154
		' Elevation text runs from one character ("8" at entry 34) to six ("10,600" at entry 144).
		' Only values of 1,000 or more carry the comma; "995" and "986", for example, do not. A
		' fixed-width label or column has to fit the six-character case.
		_siteElevations(5) = "1,760"
		rs_city(5) = "Huntsville"
		rs_state(5) = "Alabama"

		' The Alaska stations sit at Y 343 to 391, well below the lowest mainland Y of 254. Hawaii
		' (Y 323 to 386), Guam (Y 390) and Puerto Rico (Y 355) also sit in that band, so the
		' off-mainland sites share the lower part of the drawing area.
		_radarSites(6) = "ABC"
		' Alaska's X values run from 49 to 130. That overlaps the X of West Coast sites such as
		' Eureka (40), Portland, Oregon (42) and Beale (61). X alone therefore cannot tell an
		' Alaska site from a mainland one, and only the Y band separates them.
		RadarSiteX(6) = 49
		RadarSiteY(6) = 374
		_siteElevations(6) = "161"
		rs_city(6) = "Bethel"
		rs_state(6) = "Alaska"

		_radarSites(7) = "ACG"
		RadarSiteX(7) = 130
		' Juneau, at (130, 391), is both the rightmost and the lowest of the six Alaska entries.
		' Bethel, at (49, 374), is the leftmost.
		RadarSiteY(7) = 391
		_siteElevations(7) = "207"
		rs_city(7) = "Juneau"
		rs_state(7) = "Alaska"

		_radarSites(8) = "APD"
		RadarSiteX(8) = 88
		RadarSiteY(8) = 343
		' Fairbanks has the smallest Y in the Alaska group, 343, which is also the top edge of the
		' whole off-mainland band. Its elevation text "2,593" is the only Alaska value above 250.
		' The other five are 161, 207, 242, 63 and 67.
		_siteElevations(8) = "2,593"
		rs_city(8) = "Fairbanks"
		rs_state(8) = "Alaska"

		_radarSites(9) = "AHG"
		RadarSiteX(9) = 81
		RadarSiteY(9) = 377
		_siteElevations(9) = "242"
		rs_city(9) = "Kenai"
		rs_state(9) = "Alaska"

		_radarSites(10) = "AKC"
		RadarSiteX(10) = 63
		RadarSiteY(10) = 387
		_siteElevations(10) = "63"
		rs_city(10) = "King Salmon"
		rs_state(10) = "Alaska"

		_radarSites(11) = "AIH"
		RadarSiteX(11) = 96
		RadarSiteY(11) = 377
		_siteElevations(11) = "67"
		rs_city(11) = "Middleton Island"
		rs_state(11) = "Alaska"

		_radarSites(12) = "FSX"
		RadarSiteX(12) = 159
		RadarSiteY(12) = 150
		_siteElevations(12) = "7,417"
		rs_city(12) = "Flagstaff"
		rs_state(12) = "Arizona"

		_radarSites(13) = "IWA"
		RadarSiteX(13) = 159
		RadarSiteY(13) = 164
		_siteElevations(13) = "1,353"
		rs_city(13) = "Phoenix"
		rs_state(13) = "Arizona"

		_radarSites(14) = "EMX"
		RadarSiteX(14) = 170
		RadarSiteY(14) = 175
		_siteElevations(14) = "5,205"
		rs_city(14) = "Tucson"
		rs_state(14) = "Arizona"

		_radarSites(15) = "YUX"
		' Yuma, at X 133, is the leftmost of the four Arizona entries, which span X 133 to 170.
		RadarSiteX(15) = 133
		RadarSiteY(15) = 176
		_siteElevations(15) = "174"
		rs_city(15) = "Yuma"
		rs_state(15) = "Arizona"

		_radarSites(16) = "LZK"
		' Entries 16 and 17 close the A states. From here California takes entries 18 to 27 and
		' Colorado 28 to 30. Every state's entries form one unbroken run of indices, and the
		' emptied slots sit only between runs.
		RadarSiteX(16) = 347
		RadarSiteY(16) = 154
		_siteElevations(16) = "568"
		rs_city(16) = "Little Rock"
		rs_state(16) = "Arkansas"

		_radarSites(17) = "SRX"
		RadarSiteX(17) = 329
		RadarSiteY(17) = 148
		_siteElevations(17) = "640"
		rs_city(17) = "Fort Smith"
		rs_state(17) = "Arkansas"

		_radarSites(18) = "BBX"
		' Beale shares X 61 with Sacramento at entry 23 and sits 12 units above it, at Y 105
		' against 117.
		RadarSiteX(18) = 61
		RadarSiteY(18) = 105
		_siteElevations(18) = "173"
		rs_city(18) = "Beale A.F.B."
		rs_state(18) = "California"

		_radarSites(19) = "EYX"
		RadarSiteX(19) = 92
		RadarSiteY(19) = 147
		_siteElevations(19) = "2,757"
		rs_city(19) = "Edwards A.F.B."
		rs_state(19) = "California"

		_radarSites(20) = "BHX"
		' Eureka's X of 40 is the smallest of any station, and nothing in the table is given a
		' negative X. Eureka's Y of 98 is also the smallest among the ten California entries.
		RadarSiteX(20) = 40
		RadarSiteY(20) = 98
		_siteElevations(20) = "2,402"
		rs_city(20) = "Eureka"
		rs_state(20) = "California"

		_radarSites(21) = "HNX"
		RadarSiteX(21) = 76
		RadarSiteY(21) = 136
		_siteElevations(21) = "243"
		rs_city(21) = "Hanford"
		rs_state(21) = "California"

		_radarSites(22) = "VTX"
		RadarSiteX(22) = 85
		RadarSiteY(22) = 158
		_siteElevations(22) = "2,726"
		rs_city(22) = "Los Angles"
		rs_state(22) = "California"

		_radarSites(23) = "DAX"
		RadarSiteX(23) = 61
		RadarSiteY(23) = 117
		_siteElevations(23) = "30"
		rs_city(23) = "Sacramento"
		rs_state(23) = "California"

		_radarSites(24) = "NKX"
		' San Diego's Y of 174 is the largest among the California entries. The state's ten sites
		' therefore span Y 98 to 174 and X 40 to 108.
		RadarSiteX(24) = 108
		RadarSiteY(24) = 174
		_siteElevations(24) = "955"
		rs_city(24) = "San Diego"
		rs_state(24) = "California"

		_radarSites(25) = "MUX"
		RadarSiteX(25) = 56
		RadarSiteY(25) = 130
		_siteElevations(25) = "3,469"
		rs_city(25) = "San Francisco"
		rs_state(25) = "California"

		_radarSites(26) = "SOX"
		RadarSiteX(26) = 100
		RadarSiteY(26) = 162
		_siteElevations(26) = "3,027"
		rs_city(26) = "Santa Ana Mnts"
		rs_state(26) = "California"

		_radarSites(27) = "VBX"
		RadarSiteX(27) = 72
		RadarSiteY(27) = 153
		_siteElevations(27) = "1,223"
		rs_city(27) = "Vandenberg A.F.B."
		rs_state(27) = "California"

		_radarSites(28) = "FTG"
		' The three Colorado entries span X 186 to 224 and Y 106 to 122. Denver / Boulder and
		' Pueblo are only 2 units apart in X, at 222 and 224.
		RadarSiteX(28) = 222
		RadarSiteY(28) = 106
		_siteElevations(28) = "5,497"
		rs_city(28) = "Denver / Boulder"
		rs_state(28) = "Colorado"

		_radarSites(29) = "GJX"
		RadarSiteX(29) = 186
		RadarSiteY(29) = 113
		' "9,991" at Grand Junction is the second largest elevation in the table, after Cedar
		' City's "10,600" at entry 144. The next after it is Reno's "8,299".
		_siteElevations(29) = "9,991"
		rs_city(29) = "Grand Junction"
		rs_state(29) = "Colorado"

		_radarSites(30) = "PUX"
		RadarSiteX(30) = 224
		RadarSiteY(30) = 122
		_siteElevations(30) = "5,249"
		rs_city(30) = "Pueblo"
		rs_state(30) = "Colorado"

		_radarSites(31) = "DOX"
		RadarSiteX(31) = 512
		RadarSiteY(31) = 121
		_siteElevations(31) = "50"
		rs_city(31) = "Dover A.F.B."
		rs_state(31) = "Delaware"

		_radarSites(32) = "EVX"
		RadarSiteX(32) = 401
		RadarSiteY(32) = 197
		_siteElevations(32) = "140"
		rs_city(32) = "Eglin A.F.B."
		rs_state(32) = "Florida"

		_radarSites(33) = "JAX"
		' Jacksonville, at (452, 198), shares X 452 with Key West at entry 34, so Key West is
		' drawn 56 units straight below it.
		RadarSiteX(33) = 452
		RadarSiteY(33) = 198
		_siteElevations(33) = "33"
		rs_city(33) = "Jacksonville"
		rs_state(33) = "Florida"

		_radarSites(34) = "BYX"
		RadarSiteX(34) = 452
		RadarSiteY(34) = 254
		_siteElevations(34) = "8"
		rs_city(34) = "Key West"
		rs_state(34) = "Florida"

		_radarSites(35) = "MLB"
		RadarSiteX(35) = 459
		RadarSiteY(35) = 215
		_siteElevations(35) = "35"
		rs_city(35) = "Melbourne"
		rs_state(35) = "Florida"

		_radarSites(36) = "AMX"
		RadarSiteX(36) = 467
		RadarSiteY(36) = 234
		_siteElevations(36) = "14"
		rs_city(36) = "Miami"
		rs_state(36) = "Florida"

		_radarSites(37) = "TLH"
		' The seven Florida entries, 32 to 38, span Y 197 to 254. Eglin at entry 32 and
		' Tallahassee here share Y 197.
		RadarSiteX(37) = 426
		RadarSiteY(37) = 197
		_siteElevations(37) = "63"
		rs_city(37) = "Tallahassee"
		rs_state(37) = "Florida"

		_radarSites(38) = "TBW"
		RadarSiteX(38) = 445
		RadarSiteY(38) = 224
		_siteElevations(38) = "41"
		rs_city(38) = "Tampa Bay"
		rs_state(38) = "Florida"

		_radarSites(39) = "FFC"
		RadarSiteX(39) = 423
		RadarSiteY(39) = 163
		_siteElevations(39) = "858"
		rs_city(39) = "Atlanta"
		rs_state(39) = "Georgia"

		_radarSites(40) = "VAX"
		RadarSiteX(40) = 436
		RadarSiteY(40) = 186
		_siteElevations(40) = "178"
		rs_city(40) = "Moody A.F.B."
		rs_state(40) = "Georgia"

		_radarSites(41) = "JGX"
		RadarSiteX(41) = 433
		RadarSiteY(41) = 172
		_siteElevations(41) = "521"
		rs_city(41) = "Robins A.F.B."
		rs_state(41) = "Georgia"

		' Guam is placed among the states by alphabetical order of its name, not by region. The
		' same is true of Puerto Rico at 121.
		_radarSites(42) = "GUA"
		' Guam's Y of 390 is within one unit of Juneau's 391. At X 212 against 130, though, the
		' two sit 82 units apart on the same row.
		RadarSiteX(42) = 212
		RadarSiteY(42) = 390
		_siteElevations(42) = "264"
		rs_city(42) = "Andersen A.F.B."
		rs_state(42) = "Guam"

		_radarSites(43) = "HKI"
		' Read left to right, the lower band holds Alaska (X 49 to 130), Guam (212), Puerto Rico
		' (377) and then the four Hawaii entries, 43 to 46 (X 480 to 557).
		RadarSiteX(43) = 480
		RadarSiteY(43) = 323
		_siteElevations(43) = "179"
		rs_city(43) = "Kauai"
		rs_state(43) = "Hawaii"

		_radarSites(44) = "HKM"
		' Kohala and South Shore, at X 554 and 557, sit almost on one vertical line, 23 units
		' apart in Y (363 and 386).
		RadarSiteX(44) = 554
		RadarSiteY(44) = 363
		_siteElevations(44) = "3,812"
		rs_city(44) = "Kohala"
		rs_state(44) = "Hawaii"

		_radarSites(45) = "HMO"
		RadarSiteX(45) = 531
		RadarSiteY(45) = 349
		_siteElevations(45) = "1,363"
		rs_city(45) = "Molokai"
		rs_state(45) = "Hawaii"

		_radarSites(46) = "HWA"
		RadarSiteX(46) = 557
		RadarSiteY(46) = 386
		_siteElevations(46) = "1,380"
		rs_city(46) = "South Shore"
		rs_state(46) = "Hawaii"

		_radarSites(47) = "CBX"
		RadarSiteX(47) = 112
		RadarSiteY(47) = 70
		_siteElevations(47) = "3,061"
		rs_city(47) = "Boise"
		rs_state(47) = "Idaho"

		_radarSites(48) = "SFX"
		RadarSiteX(48) = 152
		RadarSiteY(48) = 73
		_siteElevations(48) = "4,474"
		rs_city(48) = "Pocatello"
		rs_state(48) = "Idaho"

		_radarSites(49) = "ILX"
		RadarSiteX(49) = 376
		RadarSiteY(49) = 99
		_siteElevations(49) = "582"
		' City names are not unique in this table. Springfield appears at 49 and 81, Portland at
		' 69 and 117, and Charleston at 122 and 152. Jackson appears at 79, and entry 61's text
		' differs from it only by a trailing space. Only the three-letter code identifies a
		' station.
		rs_city(49) = "Springfield"
		rs_state(49) = "Illinois"

		_radarSites(50) = "LOT"
		RadarSiteX(50) = 388
		' Chicago, at (388, 85), and Springfield, at entry 49, are the two Illinois entries.
		' Springfield sits 12 units left of Chicago and 14 units below it.
		RadarSiteY(50) = 85
		_siteElevations(50) = "663"
		rs_city(50) = "Chicago"
		rs_state(50) = "Illinois"

		_radarSites(51) = "VWX"
		RadarSiteX(51) = 395
		RadarSiteY(51) = 118
		_siteElevations(51) = "388"
		rs_city(51) = "Evansville"
		rs_state(51) = "Indiana"

		_radarSites(52) = "IND"
		RadarSiteX(52) = 409
		RadarSiteY(52) = 105
		_siteElevations(52) = "790"
		rs_city(52) = "Indianapolis"
		rs_state(52) = "Indiana"

		_radarSites(53) = "IWX"
		RadarSiteX(53) = 408
		RadarSiteY(53) = 91
		_siteElevations(53) = "960"
		rs_city(53) = "South Bend"
		rs_state(53) = "Indiana"

		_radarSites(54) = "DMX"
		RadarSiteX(54) = 333
		RadarSiteY(54) = 81
		_siteElevations(54) = "981"
		rs_city(54) = "Des Moines"
		rs_state(54) = "Iowa"

		_radarSites(55) = "DVN"
		RadarSiteX(55) = 358
		RadarSiteY(55) = 87
		_siteElevations(55) = "754"
		rs_city(55) = "Quad Cities"
		rs_state(55) = "Iowa"

		_radarSites(56) = "DDC"
		RadarSiteX(56) = 268
		RadarSiteY(56) = 123
		_siteElevations(56) = "2,590"
		rs_city(56) = "Dodge City"
		rs_state(56) = "Kansas"

		_radarSites(57) = "GLD"
		RadarSiteX(57) = 257
		RadarSiteY(57) = 109
		_siteElevations(57) = "3,651"
		rs_city(57) = "Goodland"
		rs_state(57) = "Kansas"

		_radarSites(58) = "TWX"
		RadarSiteX(58) = 311
		RadarSiteY(58) = 115
		_siteElevations(58) = "1,367"
		rs_city(58) = "Topeka"
		rs_state(58) = "Kansas"

		_radarSites(59) = "ICT"
		RadarSiteX(59) = 303
		RadarSiteY(59) = 125
		_siteElevations(59) = "1,335"
		rs_city(59) = "Wichita"
		rs_state(59) = "Kansas"

		_radarSites(60) = "HPX"
		RadarSiteX(60) = 398
		RadarSiteY(60) = 132
		_siteElevations(60) = "576"
		rs_city(60) = "Fort Cambell"
		rs_state(60) = "Kentucky"

		_radarSites(61) = "JKL"
		RadarSiteX(61) = 433
		RadarSiteY(61) = 124
		_siteElevations(61) = "1,364"
		' An exact string comparison of "Jackson " against "Jackson" at entry 79 fails, while
		' comparing after Trim matches both. Whether city lookups trim their input therefore
		' decides which of the two stations a search for that name reaches.
		rs_city(61) = "Jackson "
		rs_state(61) = "Kentucky"

		_radarSites(62) = "LVX"
		RadarSiteX(62) = 410
		RadarSiteY(62) = 121
		_siteElevations(62) = "719"
		rs_city(62) = "Louisville"
		rs_state(62) = "Kentucky"

		_radarSites(63) = "PAH"
		RadarSiteX(63) = 384
		RadarSiteY(63) = 130
		_siteElevations(63) = "392"
		rs_city(63) = "Paducah"
		rs_state(63) = "Kentucky"

		_radarSites(64) = "POE"
		RadarSiteX(64) = 341
		RadarSiteY(64) = 189
		_siteElevations(64) = "408"
		rs_city(64) = "Fort Polk"
		rs_state(64) = "Louisiana"

		_radarSites(65) = "LCH"
		RadarSiteX(65) = 339
		RadarSiteY(65) = 200
		_siteElevations(65) = "13"
		rs_city(65) = "Lake Charles"
		rs_state(65) = "Louisiana"

		_radarSites(66) = "LIX"
		RadarSiteX(66) = 365
		RadarSiteY(66) = 202
		_siteElevations(66) = "24"
		rs_city(66) = "New Orleans"
		rs_state(66) = "Louisiana"

		_radarSites(67) = "SHV"
		RadarSiteX(67) = 336
		RadarSiteY(67) = 178
		_siteElevations(67) = "273"
		rs_city(67) = "Shreveport"
		rs_state(67) = "Louisiana"

		_radarSites(68) = "CBW"
		RadarSiteX(68) = 582
		' Caribou's X of 582 is the largest of any station. With Eureka at 40 it gives the
		' mainland a horizontal span of 542 units. Hawaii's largest X, 557, stays inside that
		' span.
		RadarSiteY(68) = 39
		_siteElevations(68) = "746"
		rs_city(68) = "Caribou"
		rs_state(68) = "Maine"

		_radarSites(69) = "GYX"
		RadarSiteX(69) = 563
		RadarSiteY(69) = 63
		_siteElevations(69) = "409"
		' Portland here, at (563, 63), and Portland at entry 117, at (42, 48), share only their
		' city text. Their codes, GYX and RTX, and their X values, 521 units apart, distinguish
		' them.
		rs_city(69) = "Portland"
		rs_state(69) = "Maine"

		_radarSites(70) = "LWX"
		RadarSiteX(70) = 494
		RadarSiteY(70) = 113
		_siteElevations(70) = "272"
		rs_city(70) = "Baltimore"
		rs_state(70) = "Maryland"

		_radarSites(71) = "BOX"
		RadarSiteX(71) = 556
		RadarSiteY(71) = 79
		_siteElevations(71) = "118"
		rs_city(71) = "Boston"
		rs_state(71) = "Massachusetts"

		_radarSites(72) = "DTX"
		RadarSiteX(72) = 436
		RadarSiteY(72) = 80
		_siteElevations(72) = "1,072"
		rs_city(72) = "Detroit"
		rs_state(72) = "Michigan"

		_radarSites(73) = "APX"
		RadarSiteX(73) = 423
		RadarSiteY(73) = 56
		_siteElevations(73) = "1,464"
		rs_city(73) = "Gaylord"
		rs_state(73) = "Michigan"

		_radarSites(74) = "GRR"
		RadarSiteX(74) = 413
		RadarSiteY(74) = 74
		_siteElevations(74) = "778"
		rs_city(74) = "Grand Rapids"
		rs_state(74) = "Michigan"

		_radarSites(75) = "MQT"
		RadarSiteX(75) = 390
		RadarSiteY(75) = 37
		_siteElevations(75) = "1,411"
		rs_city(75) = "Marquette"
		rs_state(75) = "Michigan"

		_radarSites(76) = "DLH"
		RadarSiteX(76) = 341
		RadarSiteY(76) = 36
		_siteElevations(76) = "1,428"
		rs_city(76) = "Duluth"
		rs_state(76) = "Minnesota"

		_radarSites(77) = "MPX"
		RadarSiteX(77) = 335
		RadarSiteY(77) = 56
		_siteElevations(77) = "946"
		rs_city(77) = "Minneapolis"
		rs_state(77) = "Minnesota"

		_radarSites(78) = "GWX"
		RadarSiteX(78) = 384
		RadarSiteY(78) = 160
		_siteElevations(78) = "476"
		rs_city(78) = "Columbus A.F.B."
		rs_state(78) = "Mississippi"

		_radarSites(79) = "DGX"
		RadarSiteX(79) = 373
		RadarSiteY(79) = 174
		_siteElevations(79) = "494"
		' Jackson here is the Mississippi entry. Its text has no trailing space, unlike the
		' Kentucky entry at 61.
		rs_city(79) = "Jackson"
		rs_state(79) = "Mississippi"

		_radarSites(80) = "EAX"
		RadarSiteX(80) = 325
		RadarSiteY(80) = 110
		_siteElevations(80) = "995"
		rs_city(80) = "Kansas City"
		rs_state(80) = "Missouri"

		_radarSites(81) = "SGF"
		RadarSiteX(81) = 339
		RadarSiteY(81) = 127
		_siteElevations(81) = "1,278"
		' Springfield, Missouri, is drawn at (339, 127), 37 units left of and 28 units below
		' Springfield, Illinois, at entry 49.
		rs_city(81) = "Springfield"
		rs_state(81) = "Missouri"

		_radarSites(82) = "LSX"
		RadarSiteX(82) = 360
		RadarSiteY(82) = 118
		_siteElevations(82) = "608"
		rs_city(82) = "St. Louis"
		rs_state(82) = "Missouri"

		_radarSites(83) = "BLX"
		RadarSiteX(83) = 187
		RadarSiteY(83) = 42
		_siteElevations(83) = "3,598"
		rs_city(83) = "Billings"
		rs_state(83) = "Montana"

		_radarSites(84) = "GGW"
		RadarSiteX(84) = 209
		' Glasgow's Y of 23 makes it the highest-placed of the four Montana entries, which span Y
		' 23 to 42.
		RadarSiteY(84) = 23
		_siteElevations(84) = "2,276"
		rs_city(84) = "Glasgow"
		rs_state(84) = "Montana"

		_radarSites(85) = "TFX"
		RadarSiteX(85) = 159
		RadarSiteY(85) = 32
		_siteElevations(85) = "3,714"
		rs_city(85) = "Great Falls"
		rs_state(85) = "Montana"

		_radarSites(86) = "MSX"
		RadarSiteX(86) = 131
		RadarSiteY(86) = 36
		_siteElevations(86) = "7,855"
		rs_city(86) = "Missoula"
		rs_state(86) = "Montana"

		_radarSites(87) = "UEX"
		RadarSiteX(87) = 284
		RadarSiteY(87) = 97
		_siteElevations(87) = "1,976"
		rs_city(87) = "Hastings"
		rs_state(87) = "Nebraska"

		_radarSites(88) = "LNX"
		RadarSiteX(88) = 258
		RadarSiteY(88) = 85
		_siteElevations(88) = "2,970"
		rs_city(88) = "North Platte"
		rs_state(88) = "Nebraska"

		_radarSites(89) = "OAX"
		RadarSiteX(89) = 303
		RadarSiteY(89) = 87
		_siteElevations(89) = "1,148"
		rs_city(89) = "Omaha"
		rs_state(89) = "Nebraska"

		_radarSites(90) = "LRX"
		RadarSiteX(90) = 111
		RadarSiteY(90) = 96
		_siteElevations(90) = "6,744"
		rs_city(90) = "Elko"
		rs_state(90) = "Nevada"

		_radarSites(91) = "ESX"
		RadarSiteX(91) = 123
		RadarSiteY(91) = 137
		_siteElevations(91) = "4,867"
		rs_city(91) = "Las Vegas"
		rs_state(91) = "Nevada"

		_radarSites(92) = "RGX"
		RadarSiteX(92) = 84
		RadarSiteY(92) = 109
		_siteElevations(92) = "8,299"
		rs_city(92) = "Reno"
		rs_state(92) = "Nevada"

		_radarSites(93) = "DIX"
		RadarSiteX(93) = 518
		RadarSiteY(93) = 106
		_siteElevations(93) = "149"
		rs_city(93) = "Mt. Holly"
		rs_state(93) = "New Jersey"

		_radarSites(94) = "ABX"
		RadarSiteX(94) = 209
		RadarSiteY(94) = 151
		_siteElevations(94) = "5,870"
		rs_city(94) = "Albuquerque"
		rs_state(94) = "New Mexico"

		_radarSites(95) = "FDX"
		RadarSiteX(95) = 234
		RadarSiteY(95) = 159
		_siteElevations(95) = "4,650"
		rs_city(95) = "Cannon A.F.B."
		rs_state(95) = "New Mexico"

		_radarSites(96) = "HDX"
		RadarSiteX(96) = 215
		RadarSiteY(96) = 169
		_siteElevations(96) = "4,222"
		rs_city(96) = "Holloman A.F.B."
		rs_state(96) = "New Mexico"

		_radarSites(97) = "ENX"
		RadarSiteX(97) = 528
		RadarSiteY(97) = 72
		_siteElevations(97) = "1,826"
		rs_city(97) = "Albany"
		rs_state(97) = "New York"

		_radarSites(98) = "BGM"
		RadarSiteX(98) = 501
		RadarSiteY(98) = 80
		_siteElevations(98) = "1,606"
		rs_city(98) = "Binghamton"
		rs_state(98) = "New York"

		_radarSites(99) = "BUF"
		RadarSiteX(99) = 482
		RadarSiteY(99) = 73
		_siteElevations(99) = "693"
		rs_city(99) = "Buffalo"
		rs_state(99) = "New York"

		_radarSites(100) = "TYX"
		RadarSiteX(100) = 507
		RadarSiteY(100) = 64
		_siteElevations(100) = "1,845"
		rs_city(100) = "Watertown"
		rs_state(100) = "New York"

		_radarSites(101) = "OKX"
		RadarSiteX(101) = 531
		RadarSiteY(101) = 93
		_siteElevations(101) = "85"
		' This is one of the five New York entries, 97 to 101, and the only entry in the table
		' whose city and state strings are the same text.
		rs_city(101) = "New York"
		rs_state(101) = "New York"

		_radarSites(102) = "RAX"
		RadarSiteX(102) = 476
		RadarSiteY(102) = 142
		_siteElevations(102) = "348"
		rs_city(102) = "Raliegh"
		rs_state(102) = "North Carolina"

		_radarSites(103) = "MHX"
		RadarSiteX(103) = 497
		RadarSiteY(103) = 147
		_siteElevations(103) = "31"
		rs_city(103) = "Morehead City"
		rs_state(103) = "North Carolina"

		_radarSites(104) = "LTX"
		RadarSiteX(104) = 484
		RadarSiteY(104) = 160
		_siteElevations(104) = "64"
		rs_city(104) = "Wilmington"
		rs_state(104) = "North Carolina"

		_radarSites(105) = "BIS"
		RadarSiteX(105) = 269
		RadarSiteY(105) = 34
		_siteElevations(105) = "1,658"
		rs_city(105) = "Bismarck"
		rs_state(105) = "North Dakota"

		_radarSites(106) = "MVX"
		RadarSiteX(106) = 294
		RadarSiteY(106) = 25
		_siteElevations(106) = "986"
		rs_city(106) = "Grand Forks"
		rs_state(106) = "North Dakota"

		_radarSites(107) = "MBX"
		RadarSiteX(107) = 257
		' Minot's Y of 20 ties Seattle's at entry 150 as the smallest Y of any station. No station
		' is placed nearer the top than 20.
		RadarSiteY(107) = 20
		_siteElevations(107) = "1,493"
		rs_city(107) = "Minot A.F.B."
		rs_state(107) = "North Dakota"

		_radarSites(108) = "ILN"
		RadarSiteX(108) = 431
		RadarSiteY(108) = 108
		_siteElevations(108) = "1,056"
		rs_city(108) = "Cincinnati"
		rs_state(108) = "Ohio"

		_radarSites(109) = "CLE"
		RadarSiteX(109) = 448
		RadarSiteY(109) = 91
		_siteElevations(109) = "763"
		rs_city(109) = "Cleveland"
		rs_state(109) = "Ohio"

		' Slot 110 is kept but emptied: the code and names are empty strings and the position is
		' (0, 0). No elevation, lon, lat or PixelSizes is written for it. Keeping the slot means
		' entries 111 onward stay at their numbers.
		_radarSites(110) = ""
		' The point (0, 0) lies outside every coordinate a station uses, since the smallest
		' station X is 40 and the smallest Y is 20. Either an empty code or a (0, 0) position
		' marks the three emptied slots.
		RadarSiteX(110) = 0
		RadarSiteY(110) = 0
		' Because "" is written here, code, city and state read as empty strings after this call,
		' whatever they held before. Elements that are not written for this slot keep their
		' earlier contents.
		rs_city(110) = ""
		rs_state(110) = ""

		_radarSites(111) = "FDR"
		RadarSiteX(111) = 284
		RadarSiteY(111) = 155
		_siteElevations(111) = "1,267"
		rs_city(111) = "Frederick"
		rs_state(111) = "Oklahoma"

		_radarSites(112) = "TLX"
		RadarSiteX(112) = 299
		RadarSiteY(112) = 148
		_siteElevations(112) = "1,213"
		rs_city(112) = "Oklahoma City"
		rs_state(112) = "Oklahoma"

		_radarSites(113) = "INX"
		RadarSiteX(113) = 313
		RadarSiteY(113) = 142
		_siteElevations(113) = "668"
		rs_city(113) = "Tulsa"
		rs_state(113) = "Oklahoma"

		_radarSites(114) = "VNX"
		RadarSiteX(114) = 295
		RadarSiteY(114) = 136
		_siteElevations(114) = "1,210"
		rs_city(114) = "Vance A.F.B."
		rs_state(114) = "Oklahoma"

		_radarSites(115) = "MAX"
		RadarSiteX(115) = 52
		RadarSiteY(115) = 81
		_siteElevations(115) = "7,513"
		rs_city(115) = "Medford"
		rs_state(115) = "Oregon"

		_radarSites(116) = "PDT"
		RadarSiteX(116) = 90
		RadarSiteY(116) = 49
		_siteElevations(116) = "1,515"
		rs_city(116) = "Pendleton"
		rs_state(116) = "Oregon"

		_radarSites(117) = "RTX"
		' The three Oregon entries, 115 to 117, span X 42 to 90. Portland here, at X 42, sits just
		' right of Eureka's 40, the smallest X in the table.
		RadarSiteX(117) = 42
		RadarSiteY(117) = 48
		_siteElevations(117) = "1,572"
		rs_city(117) = "Portland"
		rs_state(117) = "Oregon"

		' Slot 118 is emptied the same way as 110. It has no elevation and no map coordinates, and
		' it holds the numbering of 119 onward.
		_radarSites(118) = ""
		RadarSiteX(118) = 0
		RadarSiteY(118) = 0
		rs_city(118) = ""
		rs_state(118) = ""

		_radarSites(119) = "PBZ"
		RadarSiteX(119) = 464
		RadarSiteY(119) = 93
		_siteElevations(119) = "1,185"
		rs_city(119) = "Pittsburg"
		rs_state(119) = "Pennsylvania"

		_radarSites(120) = "CCX"
		RadarSiteX(120) = 488
		RadarSiteY(120) = 91
		_siteElevations(120) = "2,405"
		rs_city(120) = "State College"
		rs_state(120) = "Pennsylvania"

		' Puerto Rico is drawn at (377, 355), inside the band used for off-mainland stations
		' rather than near the mainland east coast.
		_radarSites(121) = "JUA"
		RadarSiteX(121) = 377
		RadarSiteY(121) = 355
		_siteElevations(121) = "2,794"
		rs_city(121) = "San Juan"
		rs_state(121) = "Puerto Rico"

		_radarSites(122) = "CLX"
		' Charleston here, at (466, 173), and Charleston at entry 152, at (460, 118), are 6 units
		' apart in X and 55 in Y. Their state text tells them apart.
		RadarSiteX(122) = 466
		RadarSiteY(122) = 173
		_siteElevations(122) = "97"
		rs_city(122) = "Charleston"
		rs_state(122) = "South Carolina"

		_radarSites(123) = "CAE"
		RadarSiteX(123) = 456
		RadarSiteY(123) = 160
		_siteElevations(123) = "231"
		rs_city(123) = "Columbia"
		rs_state(123) = "South Carolina"

		_radarSites(124) = "GSP"
		RadarSiteX(124) = 443
		RadarSiteY(124) = 153
		_siteElevations(124) = "940"
		rs_city(124) = "Greenville"
		rs_state(124) = "South Carolina"

		_radarSites(125) = "ABR"
		RadarSiteX(125) = 283
		RadarSiteY(125) = 51
		_siteElevations(125) = "1,302"
		rs_city(125) = "Aberdeen"
		rs_state(125) = "South Dakota"

		_radarSites(126) = "UDX"
		RadarSiteX(126) = 242
		RadarSiteY(126) = 60
		_siteElevations(126) = "3,016"
		rs_city(126) = "Rapid City"
		rs_state(126) = "South Dakota"

		_radarSites(127) = "FSD"
		RadarSiteX(127) = 298
		RadarSiteY(127) = 64
		_siteElevations(127) = "1,430"
		rs_city(127) = "Sioux Falls"
		rs_state(127) = "South Dakota"

		_radarSites(128) = "MRX"
		RadarSiteX(128) = 431
		RadarSiteY(128) = 140
		_siteElevations(128) = "1,337"
		rs_city(128) = "Knoxville"
		rs_state(128) = "Tennessee"

		_radarSites(129) = "NQA"
		RadarSiteX(129) = 373
		RadarSiteY(129) = 148
		_siteElevations(129) = "282"
		rs_city(129) = "Memphis"
		rs_state(129) = "Tennessee"

		_radarSites(130) = "OHX"
		RadarSiteX(130) = 402
		RadarSiteY(130) = 141
		_siteElevations(130) = "579"
		rs_city(130) = "Nashville"
		rs_state(130) = "Tennessee"

		_radarSites(131) = "AMA"
		' Texas holds the longest run in the table, thirteen entries from 131 to 143. California's
		' ten are the next longest.
		RadarSiteX(131) = 253
		RadarSiteY(131) = 148
		_siteElevations(131) = "3,587"
		rs_city(131) = "Amarillo"
		rs_state(131) = "Texas"

		_radarSites(132) = "EWX"
		RadarSiteX(132) = 285
		RadarSiteY(132) = 200
		_siteElevations(132) = "633"
		rs_city(132) = "Austin"
		rs_state(132) = "Texas"

		_radarSites(133) = "BRO"
		' Brownsville's Y of 237 is the largest among the Texas entries. Amarillo, at 148, is the
		' smallest.
		RadarSiteX(133) = 294
		RadarSiteY(133) = 237
		_siteElevations(133) = "23"
		rs_city(133) = "Brownsville"
		rs_state(133) = "Texas"

		_radarSites(134) = "GRK"
		RadarSiteX(134) = 300
		RadarSiteY(134) = 198
		_siteElevations(134) = "538"
		rs_city(134) = "Central Texas"
		rs_state(134) = "Texas"

		_radarSites(135) = "CRP"
		RadarSiteX(135) = 295
		RadarSiteY(135) = 216
		_siteElevations(135) = "45"
		rs_city(135) = "Corpus Christi"
		rs_state(135) = "Texas"

		_radarSites(136) = "FWS"
		RadarSiteX(136) = 304
		RadarSiteY(136) = 176
		_siteElevations(136) = "683"
		rs_city(136) = "Dallas / Ft. Worth"
		rs_state(136) = "Texas"

		_radarSites(137) = "DYX"
		RadarSiteX(137) = 276
		RadarSiteY(137) = 171
		_siteElevations(137) = "1,517"
		rs_city(137) = "Dyess A.F.B."
		rs_state(137) = "Texas"

		_radarSites(138) = "EPZ"
		RadarSiteX(138) = 210
		RadarSiteY(138) = 185
		_siteElevations(138) = "4,104"
		rs_city(138) = "El Paso"
		rs_state(138) = "Texas"

		_radarSites(139) = "HGX"
		RadarSiteX(139) = 314
		RadarSiteY(139) = 208
		_siteElevations(139) = "18"
		rs_city(139) = "Houston"
		rs_state(139) = "Texas"

		_radarSites(140) = "DFX"
		RadarSiteX(140) = 267
		RadarSiteY(140) = 212
		_siteElevations(140) = "1,131"
		rs_city(140) = "Laughlin A.F.B."
		rs_state(140) = "Texas"

		_radarSites(141) = "LBB"
		RadarSiteX(141) = 251
		RadarSiteY(141) = 166
		_siteElevations(141) = "3,259"
		rs_city(141) = "Lubbock"
		rs_state(141) = "Texas"

		_radarSites(142) = "MAF"
		RadarSiteX(142) = 245
		RadarSiteY(142) = 185
		_siteElevations(142) = "2,868"
		rs_city(142) = "Midland / Odessa"
		rs_state(142) = "Texas"

		_radarSites(143) = "SJT"
		RadarSiteX(143) = 269
		RadarSiteY(143) = 188
		_siteElevations(143) = "1,890"
		rs_city(143) = "San Angelo"
		rs_state(143) = "Texas"

		_radarSites(144) = "ICX"
		RadarSiteX(144) = 144
		RadarSiteY(144) = 122
		' This is the only elevation with five digits, so it is the only six-character elevation
		' text.
		_siteElevations(144) = "10,600"
		rs_city(144) = "Cedar City"
		rs_state(144) = "Utah"

		_radarSites(145) = "MTX"
		RadarSiteX(145) = 151
		RadarSiteY(145) = 98
		_siteElevations(145) = "6,460"
		rs_city(145) = "Salt Lake City"
		rs_state(145) = "Utah"

		_radarSites(146) = "CXX"
		RadarSiteX(146) = 537
		RadarSiteY(146) = 60
		_siteElevations(146) = "317"
		rs_city(146) = "Burlington"
		rs_state(146) = "Vermont"

		_radarSites(147) = "FCX"
		RadarSiteX(147) = 472
		RadarSiteY(147) = 128
		_siteElevations(147) = "2,868"
		rs_city(147) = "Roanoke / Blacksburg"
		rs_state(147) = "Virginia"

		_radarSites(148) = "AKQ"
		RadarSiteX(148) = 501
		RadarSiteY(148) = 130
		_siteElevations(148) = "112"
		rs_city(148) = "Norfolk / Richmond"
		rs_state(148) = "Virginia"

		' Slot 149 is emptied the same way as 110 and 118. It has no elevation or map coordinates,
		' and Washington keeps indices 150 and 151.
		_radarSites(149) = ""
		RadarSiteX(149) = 0
		RadarSiteY(149) = 0
		rs_city(149) = ""
		rs_state(149) = ""

		_radarSites(150) = "ATX"
		' Seattle's (56, 20) is the upper-left extreme among the mainland stations. Nothing has a
		' smaller Y, and only Eureka, Portland, Oregon and Medford lie further left.
		RadarSiteX(150) = 56
		RadarSiteY(150) = 20
		_siteElevations(150) = "494"
		rs_city(150) = "Seattle"
		rs_state(150) = "Washington"

		_radarSites(151) = "OTX"
		RadarSiteX(151) = 92
		RadarSiteY(151) = 24
		_siteElevations(151) = "2,384"
		rs_city(151) = "Spokane"
		rs_state(151) = "Washington"

		_radarSites(152) = "RLX"
		RadarSiteX(152) = 460
		RadarSiteY(152) = 118
		_siteElevations(152) = "1,080"
		rs_city(152) = "Charleston"
		rs_state(152) = "West Virginia"

		_radarSites(153) = "GRB"
		RadarSiteX(153) = 389
		RadarSiteY(153) = 60
		_siteElevations(153) = "682"
		rs_city(153) = "Green Bay"
		rs_state(153) = "Wisconsin"

		_radarSites(154) = "ARX"
		RadarSiteX(154) = 363
		RadarSiteY(154) = 63
		_siteElevations(154) = "1,276"
		rs_city(154) = "La Crosse"
		rs_state(154) = "Wisconsin"

		_radarSites(155) = "MKX"
		RadarSiteX(155) = 384
		RadarSiteY(155) = 72
		_siteElevations(155) = "958"
		rs_city(155) = "Milwaukee"
		rs_state(155) = "Wisconsin"

		' Entry 157 is the last station. Adding one means writing index 158 in every site array
		' and growing their bounds to match.
		_radarSites(156) = "CYS"
		' Cheyenne and Riverton, at entries 156 and 157, are the last station writes. Their
		' positions are (217, 87) and (184, 71).
		RadarSiteX(156) = 217
		RadarSiteY(156) = 87
		_siteElevations(156) = "6,128"
		rs_city(156) = "Cheyenne"
		rs_state(156) = "Wyoming"

		_radarSites(157) = "RIW"
		RadarSiteX(157) = 184
		RadarSiteY(157) = 71
		_siteElevations(157) = "5,568"
		rs_city(157) = "Riverton"
		rs_state(157) = "Wyoming"

		' This block uses the same indices as the station block above, so lon(n), lat(n) and
		' PixelSizes(n) belong to station n. Across the table lon runs from about -166.28 (entry
		' 6) to -68.35 (entry 121). lat runs from about 15.48 (entry 42) to 69.71 (entry 8). Every
		' lon is negative.
		lon(1) = -89.3440241866
		lat(1) = 35.5311680326
		' Across the listed entries PixelSizes grows with lat. For example, lat 15.48 gives
		' 0.00740, lat 35.53 gives 0.00859, and lat 69.71 gives 0.01702.
		PixelSizes(1) = 0.0085944158

		lon(2) = -88.345690266
		' Each station's three values in this block are written in the order lon, lat, PixelSizes.
		' Nothing here reads back the station block, so the link to a site rests on the index
		' alone.
		lat(2) = 34.8793584373
		PixelSizes(2) = 0.0085331865

		lon(3) = -87.9848759183
		lat(3) = 33.7750342768
		PixelSizes(3) = 0.0084336437

		lon(4) = -90.7452343334
		lat(4) = 32.9751190879
		PixelSizes(4) = 0.0083647294

		lon(5) = -88.7119366455
		lat(5) = 37.339576416
		' Against entry 1, entry 5 has 1.81 more degrees of lat and about 0.00018 more PixelSizes,
		' roughly 0.0001 per degree. Near the top of the table, entry 9 (lat 64.76, 0.014696) to
		' entry 8 (lat 69.71, 0.017018) adds 0.00232 over 4.95 degrees, about 0.00047 per degree.
		' The growth steepens with lat, so a straight line fitted to mid-latitude entries would
		' fall short of the Alaska values.
		PixelSizes(5) = 0.0087744141

		' The Alaska entries have the highest lat values in the table, and so the largest
		' PixelSizes, roughly 0.0131 to 0.0170.
		lon(6) = -166.2846814797
		' The six Alaska lon values run from -166.28 at entry 6 to -139.47 at entry 7.
		lat(6) = 64.8355168291
		PixelSizes(6) = 0.0147268399

		lon(7) = -139.4654849521
		lat(7) = 60.4618141729
		PixelSizes(7) = 0.0131468617

		lon(8) = -152.5957808339
		lat(8) = 69.7073496316
		PixelSizes(8) = 0.0170176558

		lon(9) = -155.7505143322
		lat(9) = 64.7601117637
		PixelSizes(9) = 0.0146962114

		lon(10) = -160.7682232111
		lat(10) = 62.4755464589
		PixelSizes(10) = 0.0138271262

		lon(11) = -150.5373584262
		lat(11) = 63.3447456915
		PixelSizes(11) = 0.0141447865

		lon(12) = -113.8136102989
		lat(12) = 36.9721980147
		PixelSizes(12) = 0.0087366

		lon(13) = -114.2464662309
		lat(13) = 35.6513214389
		PixelSizes(13) = 0.0086059015

		lon(14) = -113.1676973932
		lat(14) = 34.2198711811
		PixelSizes(14) = 0.0084731223

		lon(15) = -117.2104910694
		lat(15) = 34.8362619851
		PixelSizes(15) = 0.0085291915

		lon(16) = -94.8869052263
		lat(16) = 37.2417955295
		PixelSizes(16) = 0.0087642878

		lon(17) = -97.0015609602
		lat(17) = 37.7102311429
		PixelSizes(17) = 0.0088132269

		lon(18) = -124.3996779286
		lat(18) = 42.051648185
		PixelSizes(18) = 0.0093211226

		lon(19) = -120.1933022516
		lat(19) = 37.5114958607
		PixelSizes(19) = 0.0087923362

		' Entry 20 has the most negative lon of any mainland entry, -127.12. Only the Alaska, Guam
		' and Hawaii entries go further.
		lon(20) = -127.1240559248
		lat(20) = 43.0955740079
		PixelSizes(20) = 0.009459284

		lon(21) = -122.3047334983
		lat(21) = 38.7645525984
		PixelSizes(21) = 0.0089273349

		lon(22) = -121.7905440036
		lat(22) = 36.8055499822
		PixelSizes(22) = 0.0087196766

		lon(23) = -124.4298580378
		lat(23) = 41.0240678822
		PixelSizes(23) = 0.0091915061

		lon(24) = -119.6076494252
		lat(24) = 35.2714032815
		PixelSizes(24) = 0.0085697798

		lon(25) = -124.600154197
		lat(25) = 39.6325111528
		PixelSizes(25) = 0.009025546

		lon(26) = -120.2292813249
		lat(26) = 36.1948131076
		PixelSizes(26) = 0.008658697

		lon(27) = -123.0209743847
		lat(27) = 37.2438591697
		PixelSizes(27) = 0.0087645097

		' This literal differs from -107.348506553 by 1E-14, which is less than the spacing
		' between Double values near 107. The stored number therefore moves by at most one step.
		lon(28) = -107.34850655299999
		lat(28) = 42.3554919572
		PixelSizes(28) = 0.009360629

		lon(29) = -110.9875735196
		lat(29) = 41.604975683
		PixelSizes(29) = 0.009264027

		lon(30) = -106.9322521834
		lat(30) = 40.9805982694
		PixelSizes(30) = 0.0091861517

		lon(31) = -78.2053637279
		lat(31) = 41.3605300071
		PixelSizes(31) = 0.0092332597

		lon(32) = -88.4232594299
		lat(32) = 32.8573910522
		PixelSizes(32) = 0.0083547974

		lon(33) = -84.2022046315
		lat(33) = 32.7755024789
		PixelSizes(33) = 0.008347917

		lon(34) = -84.0727428367
		lat(34) = 26.7689320235
		PixelSizes(34) = 0.0079123202

		lon(35) = -83.0968593528
		lat(35) = 30.3519493727
		PixelSizes(35) = 0.0081564608

		lon(36) = -82.8024594255
		lat(36) = 27.8010035983
		PixelSizes(36) = 0.007978155

		lon(37) = -86.8270016202
		lat(37) = 32.6874858301
		PixelSizes(37) = 0.0083405651

		lon(38) = -84.8356705822
		lat(38) = 29.9355256583
		PixelSizes(38) = 0.0081257768

		lon(39) = -87.1456546992
		lat(39) = 35.727321819
		PixelSizes(39) = 0.008613198

		lon(40) = -85.5127276889
		lat(40) = 33.1911514837
		PixelSizes(40) = 0.0083830677

		lon(41) = -85.9106174816
		lat(41) = 35.0209610679
		PixelSizes(41) = 0.008546309

		' Guam has the lowest lat in the table (15.48) and so the smallest PixelSizes (0.00740).
		lon(42) = -142.5953986151
		lat(42) = 15.4836640202
		PixelSizes(42) = 0.0073976829

		' The four Hawaii entries have lat 21.19 to 24.03 and PixelSizes 0.00761 to 0.00775. Only
		' Guam (15.48) and Puerto Rico (20.20) have lower lat.
		lon(43) = -161.8772709794
		lat(43) = 24.0254313937
		PixelSizes(43) = 0.0077538508

		lon(44) = -158.0759472101
		lat(44) = 22.2323766743
		PixelSizes(44) = 0.0076625755

		lon(45) = -159.4931622869
		lat(45) = 23.2533282817
		PixelSizes(45) = 0.0077134011

		lon(46) = -157.8522903165
		lat(46) = 21.1879427546
		PixelSizes(46) = 0.0076136364

		lon(47) = -119.2032844821
		lat(47) = 46.2124310858
		PixelSizes(47) = 0.0099141346

		lon(48) = -115.6355687783
		lat(48) = 45.8102787919
		PixelSizes(48) = 0.0098516568

		lon(49) = -92.155504303
		lat(49) = 42.7342396545
		PixelSizes(49) = 0.0094107056

		lon(50) = -90.9659732472
		lat(50) = 44.2444922707
		PixelSizes(50) = 0.0096192793

		lon(51) = -90.4677150934
		lat(51) = 40.7746896778
		PixelSizes(51) = 0.0091609885

		lon(52) = -89.0803413946
		lat(52) = 42.274591328
		PixelSizes(52) = 0.0093500588

		lon(53) = -88.5701111117
		lat(53) = 43.9895398504
		PixelSizes(53) = 0.0095830189

		lon(54) = -96.6096571628
		lat(54) = 44.3767001898
		PixelSizes(54) = 0.0096382557

		lon(55) = -93.4623327359
		lat(55) = 44.2528191584
		PixelSizes(55) = 0.0096204723

		lon(56) = -102.6931226141
		lat(56) = 40.258649403
		PixelSizes(56) = 0.0090988991

		lon(57) = -104.4865963052
		lat(57) = 41.9199961992
		PixelSizes(57) = 0.0093041715

		lon(58) = -99.0040274464
		lat(58) = 41.5376390908
		PixelSizes(58) = 0.0092555098

		lon(59) = -100.164199191
		lat(59) = 40.1480526179
		PixelSizes(59) = 0.0090858043

		lon(60) = -89.973381098
		lat(60) = 39.2009714855
		PixelSizes(60) = 0.0089762185

		lon(61) = -86.0318920066
		lat(61) = 40.0829357771
		PixelSizes(61) = 0.0090780917

		lon(62) = -88.6770391152
		lat(62) = 40.4799038835
		PixelSizes(62) = 0.0091253385

		lon(63) = -91.4720549011
		lat(63) = 39.5426725769
		PixelSizes(63) = 0.0090151978

		lon(64) = -95.493714669
		lat(64) = 33.4625574355
		PixelSizes(64) = 0.0084063998

		lon(65) = -95.707081174
		lat(65) = 32.4081413824
		PixelSizes(65) = 0.0083174549

		lon(66) = -92.3214423856
		lat(66) = 32.6250609034
		PixelSizes(66) = 0.0083353771

		lon(67) = -96.3942498918
		lat(67) = 34.7911209384
		PixelSizes(67) = 0.00852503

		' Entry 68 has the largest lon of any mainland entry, -70.91. Only Puerto Rico at entry
		' 121 is higher.
		lon(68) = -70.9100258706
		lat(68) = 48.8830108781
		PixelSizes(68) = 0.01036069

		lon(69) = -73.2461292475
		lat(69) = 46.6306146656
		PixelSizes(69) = 0.0099803855

		lon(70) = -80.2491661765
		lat(70) = 41.5148515181
		PixelSizes(70) = 0.0092526523

		lon(71) = -74.0348118036
		lat(71) = 44.6110086476
		PixelSizes(71) = 0.009672158

		lon(72) = -86.4032277471
		lat(72) = 45.3865516246
		PixelSizes(72) = 0.0097870705

		lon(73) = -87.7614075678
		lat(73) = 47.6945341908
		PixelSizes(73) = 0.0101549461

		lon(74) = -88.4854156633
		lat(74) = 45.5889746371
		PixelSizes(74) = 0.0098177546

		lon(75) = -90.6789667025
		lat(75) = 49.4006186468
		PixelSizes(75) = 0.0104539906

		lon(76) = -95.3587258218
		lat(76) = 49.7228965898
		PixelSizes(76) = 0.0105132779

		lon(77) = -96.6033510382
		lat(77) = 47.6337292064
		PixelSizes(77) = 0.0101447366

		lon(78) = -90.9246834495
		lat(78) = 36.2760125594
		PixelSizes(78) = 0.0086667148

		lon(79) = -92.532428353
		lat(79) = 34.6157025008
		PixelSizes(79) = 0.0085089389

		lon(80) = -97.0287463518
		lat(80) = 41.3439676181
		PixelSizes(80) = 0.0092312067

		lon(81) = -96.10601919
		lat(81) = 39.7151403392
		PixelSizes(81) = 0.0090351174

		lon(82) = -93.4434492631
		lat(82) = 41.2290303317
		PixelSizes(82) = 0.0092168635

		lon(83) = -111.6987012551
		lat(83) = 48.6885434099
		PixelSizes(83) = 0.0103262052

		lon(84) = -109.8558432562
		lat(84) = 51.1680741466
		PixelSizes(84) = 0.0107907937

		lon(85) = -114.5697963368
		lat(85) = 50.3798667214
		PixelSizes(85) = 0.0106370406

		lon(86) = -117.1457340032
		lat(86) = 49.9378995861
		PixelSizes(86) = 0.0105533669

		lon(87) = -101.2675787076
		lat(87) = 42.9107186335
		PixelSizes(87) = 0.0094343151

		lon(88) = -103.4728991144
		lat(88) = 44.6130913197
		PixelSizes(88) = 0.0096724632

		lon(89) = -99.2343998025
		lat(89) = 43.9489695878
		PixelSizes(89) = 0.0095773038

		lon(90) = -119.64527771
		lat(90) = 43.3459422302
		PixelSizes(90) = 0.0094934082

		lon(91) = -117.544045965
		lat(91) = 38.132590984
		PixelSizes(91) = 0.0088582542

		lon(92) = -122.2632106989
		lat(92) = 42.322306255
		PixelSizes(92) = 0.009356301

		lon(93) = -77.2210923074
		lat(93) = 42.5225227495
		PixelSizes(93) = 0.0093826017

		lon(94) = -109.457981179
		lat(94) = 37.5650361495
		PixelSizes(94) = 0.0087979403

		lon(95) = -106.2475289085
		lat(95) = 37.0349542098
		PixelSizes(95) = 0.0087430087

		lon(96) = -108.6932207142
		lat(96) = 35.4325933144
		PixelSizes(96) = 0.0085850386

		lon(97) = -76.9898712436
		lat(97) = 45.2676373846
		PixelSizes(97) = 0.0097691761

		lon(98) = -78.8930042891
		lat(98) = 44.8662656888
		PixelSizes(98) = 0.0097095281

		lon(99) = -81.680042683
		lat(99) = 45.6463814475
		PixelSizes(99) = 0.0098265214

		lon(100) = -78.662387085
		lat(100) = 46.489440155
		PixelSizes(100) = 0.0099578857

		lon(101) = -75.7126750877
		lat(101) = 43.4768917708
		PixelSizes(101) = 0.0095114413

		lon(102) = -81.1418567866
		lat(102) = 38.0955026661
		PixelSizes(102) = 0.0088542869

		lon(103) = -79.4989925454
		lat(103) = 37.1800464006
		PixelSizes(103) = 0.0087579068

		lon(104) = -81.0274820917
		lat(104) = 36.3705780445
		PixelSizes(104) = 0.0086760642

		lon(105) = -103.9048817583
		lat(105) = 49.6533687106
		PixelSizes(105) = 0.0105004328

		lon(106) = -100.5149119152
		lat(106) = 50.4516448142
		PixelSizes(106) = 0.0106508012

		lon(107) = -104.1076815935
		lat(107) = 51.3659265414
		PixelSizes(107) = 0.0108303278

		lon(108) = -86.6107500111
		lat(108) = 41.9759656594
		PixelSizes(108) = 0.009311357

		lon(109) = -84.7324994867
		lat(109) = 44.0457225453
		PixelSizes(109) = 0.0095909812

		' Index 110 is skipped because slot 110 is empty in the station block. Indices 118 and 149
		' are skipped further down for the same reason.
		lon(111) = -101.5859789623
		lat(111) = 36.7541190269
		PixelSizes(111) = 0.0087144609

		lon(112) = -99.9189323287
		lat(112) = 37.7534875211
		PixelSizes(112) = 0.0088178045

		lon(113) = -98.2329952864
		lat(113) = 38.6212041959
		PixelSizes(113) = 0.0089114935

		lon(114) = -100.8165170427
		lat(114) = 39.2051025668
		PixelSizes(114) = 0.0089766901

		lon(115) = -125.6185064697
		lat(115) = 44.7412252808
		PixelSizes(115) = 0.0096911621

		lon(116) = -121.935688754
		lat(116) = 48.5172899836
		PixelSizes(116) = 0.0102961315

		lon(117) = -126.0490094133
		lat(117) = 48.5424991122
		PixelSizes(117) = 0.0103005427

		lon(119) = -83.0524039529
		lat(119) = 43.1288054033
		PixelSizes(119) = 0.0094637784

		lon(120) = -80.8551256631
		lat(120) = 43.5361375566
		PixelSizes(120) = 0.0095196256

		' Puerto Rico's lat of 20.20 and PixelSizes of 0.00757 fall between Guam's values and the
		' lowest Hawaii values, which fits the lat ordering.
		lon(121) = -68.3461954776
		lat(121) = 20.195944956
		PixelSizes(121) = 0.0075699269

		lon(122) = -83.6010543546
		lat(122) = 35.0004427546
		PixelSizes(122) = 0.0085444225

		lon(123) = -83.7162630948
		lat(123) = 36.3294614618
		PixelSizes(123) = 0.008671986

		lon(124) = -84.8464010481
		lat(124) = 37.2901672086
		PixelSizes(124) = 0.0087692816

		lon(125) = -101.4838392084
		lat(125) = 48.2705081593
		PixelSizes(125) = 0.0102532127

		lon(126) = -105.8299267717
		lat(126) = 46.8754298678
		PixelSizes(126) = 0.0100197809

		lon(127) = -99.7030573342
		lat(127) = 46.3138101335
		PixelSizes(127) = 0.009930087

		lon(128) = -86.0707517589
		lat(128) = 38.6139833762
		PixelSizes(128) = 0.0089106889

		lon(129) = -92.5143240773
		lat(129) = 37.7658464883
		PixelSizes(129) = 0.0088191084

		lon(130) = -89.2344470215
		lat(130) = 38.695453186
		PixelSizes(130) = 0.0089196777

		lon(131) = -104.3466749157
		lat(131) = 37.650503762
		PixelSizes(131) = 0.0088069292

		lon(132) = -100.5085749262
		lat(132) = 31.9775158345
		PixelSizes(132) = 0.0082823875

		lon(133) = -99.8145965576
		' Entries 34 and 133 show the ordering at close range. lat 26.77 gives 0.0079123 and lat
		' 28.11 gives 0.0079987.
		lat(133) = 28.1116317749
		PixelSizes(133) = 0.0079986572

		lon(134) = -99.8893531244
		lat(134) = 33.0191388356
		PixelSizes(134) = 0.008368447

		lon(135) = -99.9464332719
		lat(135) = 30.0161406222
		PixelSizes(135) = 0.0081316584

		lon(136) = -99.8597127741
		lat(136) = 34.9162982594
		PixelSizes(136) = 0.0085365989

		lon(137) = -101.8097120805
		lat(137) = 34.8803807345
		PixelSizes(137) = 0.0085332697

		lon(138) = -109.2351165494
		lat(138) = 34.1983381861
		PixelSizes(138) = 0.0084711803

		lon(139) = -97.5538856922
		lat(139) = 31.7402988503
		PixelSizes(139) = 0.0082633833

		lon(140) = -102.7500545016
		lat(140) = 31.5368748266
		PixelSizes(140) = 0.0082472645

		lon(141) = -104.4023388117
		lat(141) = 36.0262804066
		PixelSizes(141) = 0.0086421897

		lon(142) = -104.7280492054
		lat(142) = 34.2701065896
		PixelSizes(142) = 0.0084776167

		lon(143) = -103.0154800276
		lat(143) = 33.6838422116
		PixelSizes(143) = 0.0084256536

		' Entry 144 has exactly the same lat and PixelSizes as entry 61 (40.0829357771 and
		' 0.0090780917), although their lon values differ.
		lon(144) = -115.5798885276
		lat(144) = 40.0829357771
		PixelSizes(144) = 0.0090780917

		lon(145) = -115.3129000438
		lat(145) = 43.8896781089
		PixelSizes(145) = 0.0095689531

		lon(146) = -76.1867004256
		lat(146) = 47.2795563993
		PixelSizes(146) = 0.0100858099

		lon(147) = -82.9724916909
		lat(147) = 39.4972383256
		PixelSizes(147) = 0.009009982

		lon(148) = -79.7050719937
		lat(148) = 39.4559389704
		PixelSizes(148) = 0.0090052379

		' Entries 150 and 84 have lat within 0.012 of each other (51.156 and 51.168). Their
		' PixelSizes, 0.0107885 and 0.0107908, still put the larger value with the larger lat.
		lon(150) = -125.7251563471
		lat(150) = 51.1564404713
		PixelSizes(150) = 0.010788491

		lon(151) = -120.8252455417
		lat(151) = 50.6131969244
		PixelSizes(151) = 0.0106819569

		lon(152) = -84.4686350458
		lat(152) = 40.8274513661
		PixelSizes(152) = 0.0091673972

		lon(153) = -91.131027083
		lat(153) = 47.2659390536
		PixelSizes(153) = 0.0100835627

		lon(154) = -94.1767289318
		lat(154) = 46.559502938
		PixelSizes(154) = 0.0099690385

		lon(155) = -91.4949513661
		lat(155) = 45.6662087319
		PixelSizes(155) = 0.0098295455

		lon(156) = -107.6670486866
		lat(156) = 43.7742305825
		PixelSizes(156) = 0.009552751

		' This is the last lon, lat and PixelSizes write, at the same top index as the station
		' block. With 110, 118 and 149 left out, the block writes 154 entries of each.
		lon(157) = -111.425640883
		lat(157) = 45.7685148898
		PixelSizes(157) = 0.0098452204

		' The region names for satellite views are numbered 0 to 35 with no gaps. Inserting or
		' reordering a name changes which text every later index returns.
		satloc(0) = "North Amercia"
		' Index 0 is the whole continent, and 1 to 11 are United States regions. Then come
		' hurricane views at 12 to 15, the Caribbean at 16, Canada at 17 to 22, Mexico at 23 and
		' Central America at 24. The rest of the world follows from 25 to 35.
		satloc(1) = "United States - East"
		satloc(2) = "United States - West"
		satloc(3) = "United States - N. East"
		satloc(4) = "United States - S. East"
		satloc(5) = "United States - N. Plains"
		satloc(6) = "United States - S. Plains"
		satloc(7) = "United States - N. Mountain"
		satloc(8) = "United States - S. Mountain"
		satloc(9) = "United States - N. West"
		satloc(10) = "United States - S. West"
		' Hawaii is the only United States region named for a state. The ten before it name
		' compass parts of the country.
		satloc(11) = "United States - Hawaii"
		' The three Atlantic names differ only in a trailing " 2" or " 3". A match on the prefix
		' "Hurricane - Atlantic" therefore finds entries 12 to 14, and the prefix "Hurricane - "
		' adds entry 15.
		satloc(12) = "Hurricane - Atlantic"
		satloc(13) = "Hurricane - Atlantic 2"
		satloc(14) = "Hurricane - Atlantic 3"
		satloc(15) = "Hurricane - Gulf of Mexico"
		satloc(16) = "Carribean"
		' The six Canada entries, 17 to 22, run east to west by name, from East through Quebec,
		' Ontario, Manitoba and Mountain to British Columbia.
		satloc(17) = "Canada - East"
		satloc(18) = "Canada - Quebec"
		satloc(19) = "Canada - Ontario"
		satloc(20) = "Canada - Manitoba"
		satloc(21) = "Canada - Mountain"
		satloc(22) = "Canada - British Columbia"
		satloc(23) = "Mexico"
		satloc(24) = "Central America"
		satloc(25) = "South America - North"
		satloc(26) = "South America - South"
		satloc(27) = "Europe"
		satloc(28) = "Africa - North"
		satloc(29) = "Africa - South"
		satloc(30) = "Middle East"
		satloc(31) = "Asia - Japan & China"
		satloc(32) = "Asia - South East"
		satloc(33) = "Australia"
		satloc(34) = "Pacific - North"
		' This is the last satloc write. Any element above 35 is not set by this method.
		satloc(35) = "Pacific - South"
	End Sub

End Class
