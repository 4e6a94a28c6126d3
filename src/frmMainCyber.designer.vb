Partial Class frmMainCyber
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmMainCyber))
        Me.MenuItem1 = New System.Windows.Forms.ToolStripMenuItem
        Me.MenuItem2 = New System.Windows.Forms.ToolStripMenuItem
        Me.MenuItem132 = New System.Windows.Forms.ToolStripMenuItem
        Me.MenuItem104 = New System.Windows.Forms.ToolStripMenuItem
        Me.MenuItem247 = New System.Windows.Forms.ToolStripMenuItem
        Me.MenuItem65 = New System.Windows.Forms.ToolStripSeparator
        Me.MenuItem11 = New System.Windows.Forms.ToolStripMenuItem
        Me.MenuItem15 = New System.Windows.Forms.ToolStripMenuItem
        Me.MenuItem345 = New System.Windows.Forms.ToolStripMenuItem
        Me.MenuItem16 = New System.Windows.Forms.ToolStripMenuItem
        Me.MenuItem17 = New System.Windows.Forms.ToolStripMenuItem
        Me.MenuItem291 = New System.Windows.Forms.ToolStripMenuItem
        Me.MenuItem18 = New System.Windows.Forms.ToolStripSeparator
        Me.MenuItem13 = New System.Windows.Forms.ToolStripMenuItem
        Me.MenuItem318 = New System.Windows.Forms.ToolStripMenuItem
        Me.MenuItem282 = New System.Windows.Forms.ToolStripMenuItem
        Me.MenuItem340 = New System.Windows.Forms.ToolStripMenuItem
        Me.MenuItem341 = New System.Windows.Forms.ToolStripMenuItem
        Me.MenuItem342 = New System.Windows.Forms.ToolStripMenuItem
        Me.MenuItem60 = New System.Windows.Forms.ToolStripMenuItem
        Me.MenuItem187 = New System.Windows.Forms.ToolStripMenuItem
        Me.MenuItem119 = New System.Windows.Forms.ToolStripMenuItem
        Me.MenuItem84 = New System.Windows.Forms.ToolStripSeparator
        Me.MenuItem3 = New System.Windows.Forms.ToolStripMenuItem
        Me.MenuItem117 = New System.Windows.Forms.ToolStripMenuItem
        Me.MenuItem12 = New System.Windows.Forms.ToolStripMenuItem
        Me.MenuItem85 = New System.Windows.Forms.ToolStripSeparator
        Me.MenuItem125 = New System.Windows.Forms.ToolStripMenuItem
        Me.MenuItem328 = New System.Windows.Forms.ToolStripMenuItem
        Me.MenuItem77 = New System.Windows.Forms.ToolStripSeparator
        Me.MenuItem98 = New System.Windows.Forms.ToolStripMenuItem
        Me.MenuItem126 = New System.Windows.Forms.ToolStripSeparator
        Me.MenuItem4 = New System.Windows.Forms.ToolStripMenuItem
        Me.MenuItem128 = New System.Windows.Forms.ToolStripMenuItem
        Me.MenuItem129 = New System.Windows.Forms.ToolStripMenuItem
        Me.MenuItem97 = New System.Windows.Forms.ToolStripMenuItem
        Me.MenuItem315 = New System.Windows.Forms.ToolStripMenuItem
        Me.MenuItem376 = New System.Windows.Forms.ToolStripMenuItem
        Me.MenuItem380 = New System.Windows.Forms.ToolStripMenuItem
        Me.MenuItem386 = New System.Windows.Forms.ToolStripMenuItem
        Me.MenuItem385 = New System.Windows.Forms.ToolStripMenuItem
        Me.MenuItem120 = New System.Windows.Forms.ToolStripMenuItem
        Me.MenuItem112 = New System.Windows.Forms.ToolStripMenuItem
        Me.MenuItem190 = New System.Windows.Forms.ToolStripMenuItem
        Me.MenuItem191 = New System.Windows.Forms.ToolStripMenuItem
        Me.MenuItem189 = New System.Windows.Forms.ToolStripSeparator
        Me.MenuItem235 = New System.Windows.Forms.ToolStripMenuItem
        Me.MenuItem276 = New System.Windows.Forms.ToolStripMenuItem
        Me.MenuItem103 = New System.Windows.Forms.ToolStripMenuItem
        Me.MenuItem22 = New System.Windows.Forms.ToolStripMenuItem
        Me.MenuItem330 = New System.Windows.Forms.ToolStripMenuItem
        Me.MenuItem369 = New System.Windows.Forms.ToolStripMenuItem
        Me.MenuItem370 = New System.Windows.Forms.ToolStripMenuItem
        Me.MenuItem182 = New System.Windows.Forms.ToolStripSeparator
        Me.MenuItem21 = New System.Windows.Forms.ToolStripMenuItem
        Me.MenuItem275 = New System.Windows.Forms.ToolStripMenuItem
        Me.MenuItem221 = New System.Windows.Forms.ToolStripSeparator
        Me.MenuItem206 = New System.Windows.Forms.ToolStripMenuItem
        Me.MenuItem208 = New System.Windows.Forms.ToolStripMenuItem
        Me.MenuItem354 = New System.Windows.Forms.ToolStripMenuItem
        Me.MenuItem219 = New System.Windows.Forms.ToolStripSeparator
        Me.MenuItem211 = New System.Windows.Forms.ToolStripMenuItem
        Me.MenuItem209 = New System.Windows.Forms.ToolStripMenuItem
        Me.MenuItem218 = New System.Windows.Forms.ToolStripMenuItem
        Me.MenuItem234 = New System.Windows.Forms.ToolStripMenuItem
        Me.MenuItem222 = New System.Windows.Forms.ToolStripSeparator
        Me.MenuItem217 = New System.Windows.Forms.ToolStripMenuItem
        Me.MenuItem224 = New System.Windows.Forms.ToolStripMenuItem
        Me.MenuItem420 = New System.Windows.Forms.ToolStripMenuItem
        Me.MenuItem88 = New System.Windows.Forms.ToolStripSeparator
        Me.MenuItem400 = New System.Windows.Forms.ToolStripMenuItem
        Me.MenuItem223 = New System.Windows.Forms.ToolStripMenuItem
        Me.MenuItem225 = New System.Windows.Forms.ToolStripMenuItem
        Me.MenuItem19 = New System.Windows.Forms.ToolStripMenuItem
        Me.MenuItem23 = New System.Windows.Forms.ToolStripMenuItem
        Me.MenuItem115 = New System.Windows.Forms.ToolStripMenuItem
        Me.MenuItem14 = New System.Windows.Forms.ToolStripMenuItem
        Me.MenuItem7 = New System.Windows.Forms.ToolStripMenuItem
        Me.MenuItem213 = New System.Windows.Forms.ToolStripMenuItem
        Me.MenuItem214 = New System.Windows.Forms.ToolStripMenuItem
        Me.MenuItem215 = New System.Windows.Forms.ToolStripMenuItem
        Me.MenuItem216 = New System.Windows.Forms.ToolStripMenuItem
        Me.MenuItem220 = New System.Windows.Forms.ToolStripMenuItem
        Me.MenuItem243 = New System.Windows.Forms.ToolStripSeparator
        Me.MenuItem253 = New System.Windows.Forms.ToolStripMenuItem
        Me.MenuItem278 = New System.Windows.Forms.ToolStripMenuItem
        Me.MenuItem244 = New System.Windows.Forms.ToolStripMenuItem
        Me.MenuItem272 = New System.Windows.Forms.ToolStripMenuItem
        Me.MenuItem246 = New System.Windows.Forms.ToolStripMenuItem
        Me.MenuItem273 = New System.Windows.Forms.ToolStripMenuItem
        Me.MenuItem256 = New System.Windows.Forms.ToolStripMenuItem
        Me.MenuItem251 = New System.Windows.Forms.ToolStripMenuItem
        Me.MenuItem252 = New System.Windows.Forms.ToolStripMenuItem
        Me.MenuItem254 = New System.Windows.Forms.ToolStripMenuItem
        Me.MenuItem255 = New System.Windows.Forms.ToolStripSeparator
        Me.MenuItem245 = New System.Windows.Forms.ToolStripSeparator
        Me.MenuItem248 = New System.Windows.Forms.ToolStripMenuItem
        Me.MenuItem250 = New System.Windows.Forms.ToolStripMenuItem
        Me.MenuItem249 = New System.Windows.Forms.ToolStripSeparator
        Me.MenuItem279 = New System.Windows.Forms.ToolStripMenuItem
        Me.MenuItem356 = New System.Windows.Forms.ToolStripMenuItem
        Me.MenuItem89 = New System.Windows.Forms.ToolStripMenuItem
        Me.MenuItem205 = New System.Windows.Forms.ToolStripSeparator
        Me.MenuItem67 = New System.Windows.Forms.ToolStripMenuItem
        Me.MenuItem271 = New System.Windows.Forms.ToolStripMenuItem
        Me.MenuItem310 = New System.Windows.Forms.ToolStripMenuItem
        Me.MenuItem68 = New System.Windows.Forms.ToolStripMenuItem
        Me.MenuItem324 = New System.Windows.Forms.ToolStripMenuItem
        Me.MenuItem52 = New System.Windows.Forms.ToolStripSeparator
        Me.MenuItem202 = New System.Windows.Forms.ToolStripMenuItem
        Me.MenuItem388 = New System.Windows.Forms.ToolStripMenuItem
        Me.MenuItem69 = New System.Windows.Forms.ToolStripMenuItem
        Me.MenuItem288 = New System.Windows.Forms.ToolStripSeparator
        Me.MenuItem290 = New System.Windows.Forms.ToolStripMenuItem
        Me.MenuItem289 = New System.Windows.Forms.ToolStripMenuItem
        Me.MenuItem66 = New System.Windows.Forms.ToolStripSeparator
        Me.MenuItem70 = New System.Windows.Forms.ToolStripMenuItem
        Me.MenuItem164 = New System.Windows.Forms.ToolStripSeparator
        Me.MenuItem71 = New System.Windows.Forms.ToolStripMenuItem
        Me.MenuItem72 = New System.Windows.Forms.ToolStripMenuItem
        Me.MenuItem419 = New System.Windows.Forms.ToolStripMenuItem
        Me.MenuItem193 = New System.Windows.Forms.ToolStripSeparator
        Me.ProcessToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.TestPayrollReportToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.TestSlipNewVersionToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.MenuItem5 = New System.Windows.Forms.ToolStripMenuItem
        Me.MenuItem198 = New System.Windows.Forms.ToolStripMenuItem
        Me.MenuItem24 = New System.Windows.Forms.ToolStripMenuItem
        Me.MenuItem171 = New System.Windows.Forms.ToolStripMenuItem
        Me.MenuItem192 = New System.Windows.Forms.ToolStripMenuItem
        Me.MenuItem418 = New System.Windows.Forms.ToolStripMenuItem
        Me.MenuItem184 = New System.Windows.Forms.ToolStripMenuItem
        Me.MenuItem25 = New System.Windows.Forms.ToolStripMenuItem
        Me.MenuItem124 = New System.Windows.Forms.ToolStripMenuItem
        Me.MenuItem127 = New System.Windows.Forms.ToolStripMenuItem
        Me.MenuItem130 = New System.Windows.Forms.ToolStripMenuItem
        Me.MenuItem181 = New System.Windows.Forms.ToolStripMenuItem
        Me.MenuItem170 = New System.Windows.Forms.ToolStripMenuItem
        Me.MenuItem118 = New System.Windows.Forms.ToolStripSeparator
        Me.MenuItem27 = New System.Windows.Forms.ToolStripMenuItem
        Me.MenuItem26 = New System.Windows.Forms.ToolStripMenuItem
        Me.MenuItem51 = New System.Windows.Forms.ToolStripMenuItem
        Me.MenuItem346 = New System.Windows.Forms.ToolStripMenuItem
        Me.MenuItem347 = New System.Windows.Forms.ToolStripMenuItem
        Me.MenuItem348 = New System.Windows.Forms.ToolStripMenuItem
        Me.MenuItem372 = New System.Windows.Forms.ToolStripMenuItem
        Me.MenuItem371 = New System.Windows.Forms.ToolStripMenuItem
        Me.MenuItem297 = New System.Windows.Forms.ToolStripMenuItem
        Me.MenuItem325 = New System.Windows.Forms.ToolStripMenuItem
        Me.MenuItem343 = New System.Windows.Forms.ToolStripMenuItem
        Me.MenuItem305 = New System.Windows.Forms.ToolStripMenuItem
        Me.MenuItem304 = New System.Windows.Forms.ToolStripMenuItem
        Me.MenuItem53 = New System.Windows.Forms.ToolStripMenuItem
        Me.MenuItem296 = New System.Windows.Forms.ToolStripMenuItem
        Me.MenuItem169 = New System.Windows.Forms.ToolStripMenuItem
        Me.MenuItem391 = New System.Windows.Forms.ToolStripMenuItem
        Me.MenuItem298 = New System.Windows.Forms.ToolStripMenuItem
        Me.MenuItem329 = New System.Windows.Forms.ToolStripMenuItem
        Me.MenuItem331 = New System.Windows.Forms.ToolStripMenuItem
        Me.MenuItem332 = New System.Windows.Forms.ToolStripMenuItem
        Me.MenuItem333 = New System.Windows.Forms.ToolStripMenuItem
        Me.MenuItem334 = New System.Windows.Forms.ToolStripMenuItem
        Me.MenuItem335 = New System.Windows.Forms.ToolStripMenuItem
        Me.MenuItem336 = New System.Windows.Forms.ToolStripMenuItem
        Me.MenuItem337 = New System.Windows.Forms.ToolStripMenuItem
        Me.MenuItem338 = New System.Windows.Forms.ToolStripMenuItem
        Me.MenuItem339 = New System.Windows.Forms.ToolStripMenuItem
        Me.MenuItem284 = New System.Windows.Forms.ToolStripMenuItem
        Me.MenuItem379 = New System.Windows.Forms.ToolStripMenuItem
        Me.MenuItem429 = New System.Windows.Forms.ToolStripMenuItem
        Me.MenuItem430 = New System.Windows.Forms.ToolStripMenuItem
        Me.MenuItem431 = New System.Windows.Forms.ToolStripMenuItem
        Me.MenuItem432 = New System.Windows.Forms.ToolStripMenuItem
        Me.MenuItem433 = New System.Windows.Forms.ToolStripMenuItem
        Me.MenuItem434 = New System.Windows.Forms.ToolStripMenuItem
        Me.MenuItem435 = New System.Windows.Forms.ToolStripMenuItem
        Me.MenuItem287 = New System.Windows.Forms.ToolStripSeparator
        Me.MenuItem286 = New System.Windows.Forms.ToolStripMenuItem
        Me.MenuItem141 = New System.Windows.Forms.ToolStripMenuItem
        Me.MenuItem285 = New System.Windows.Forms.ToolStripMenuItem
        Me.MenuItem307 = New System.Windows.Forms.ToolStripMenuItem
        Me.MenuItem308 = New System.Windows.Forms.ToolStripMenuItem
        Me.MenuItem102 = New System.Windows.Forms.ToolStripSeparator
        Me.MenuItem99 = New System.Windows.Forms.ToolStripMenuItem
        Me.MenuItem100 = New System.Windows.Forms.ToolStripMenuItem
        Me.MenuItem101 = New System.Windows.Forms.ToolStripMenuItem
        Me.MenuItem268 = New System.Windows.Forms.ToolStripMenuItem
        Me.MenuItem269 = New System.Windows.Forms.ToolStripMenuItem
        Me.MenuItem186 = New System.Windows.Forms.ToolStripSeparator
        Me.MenuItem28 = New System.Windows.Forms.ToolStripMenuItem
        Me.MenuItem131 = New System.Windows.Forms.ToolStripMenuItem
        Me.MenuItem363 = New System.Windows.Forms.ToolStripMenuItem
        Me.MenuItem172 = New System.Windows.Forms.ToolStripSeparator
        Me.MenuItem54 = New System.Windows.Forms.ToolStripSeparator
        Me.MenuItem166 = New System.Windows.Forms.ToolStripMenuItem
        Me.MenuItem168 = New System.Windows.Forms.ToolStripMenuItem
        Me.MenuItem173 = New System.Windows.Forms.ToolStripMenuItem
        Me.MenuItem174 = New System.Windows.Forms.ToolStripMenuItem
        Me.MenuItem355 = New System.Windows.Forms.ToolStripMenuItem
        Me.MenuItem357 = New System.Windows.Forms.ToolStripMenuItem
        Me.MenuItem358 = New System.Windows.Forms.ToolStripMenuItem
        Me.MenuItem114 = New System.Windows.Forms.ToolStripSeparator
        Me.MenuItem35 = New System.Windows.Forms.ToolStripMenuItem
        Me.MenuItem36 = New System.Windows.Forms.ToolStripMenuItem
        Me.MenuItem111 = New System.Windows.Forms.ToolStripMenuItem
        Me.MenuItem37 = New System.Windows.Forms.ToolStripMenuItem
        Me.MenuItem327 = New System.Windows.Forms.ToolStripMenuItem
        Me.MenuItem105 = New System.Windows.Forms.ToolStripMenuItem
        Me.MenuItem41 = New System.Windows.Forms.ToolStripMenuItem
        Me.MenuItem39 = New System.Windows.Forms.ToolStripSeparator
        Me.MenuItem56 = New System.Windows.Forms.ToolStripMenuItem
        Me.MenuItem38 = New System.Windows.Forms.ToolStripMenuItem
        Me.MenuItem106 = New System.Windows.Forms.ToolStripMenuItem
        Me.MenuItem110 = New System.Windows.Forms.ToolStripMenuItem
        Me.MenuItem200 = New System.Windows.Forms.ToolStripMenuItem
        Me.MenuItem361 = New System.Windows.Forms.ToolStripMenuItem
        Me.MenuItem59 = New System.Windows.Forms.ToolStripMenuItem
        Me.MenuItem175 = New System.Windows.Forms.ToolStripMenuItem
        Me.MenuItem40 = New System.Windows.Forms.ToolStripMenuItem
        Me.MenuItem31 = New System.Windows.Forms.ToolStripMenuItem
        Me.MenuItem32 = New System.Windows.Forms.ToolStripMenuItem
        Me.MenuItem33 = New System.Windows.Forms.ToolStripMenuItem
        Me.MenuItem188 = New System.Windows.Forms.ToolStripMenuItem
        Me.MenuItem42 = New System.Windows.Forms.ToolStripMenuItem
        Me.MenuItem43 = New System.Windows.Forms.ToolStripMenuItem
        Me.MenuItem44 = New System.Windows.Forms.ToolStripMenuItem
        Me.MenuItem64 = New System.Windows.Forms.ToolStripSeparator
        Me.MenuItem80 = New System.Windows.Forms.ToolStripMenuItem
        Me.MenuItem359 = New System.Windows.Forms.ToolStripMenuItem
        Me.MenuItem45 = New System.Windows.Forms.ToolStripMenuItem
        Me.MenuItem46 = New System.Windows.Forms.ToolStripMenuItem
        Me.MenuItem157 = New System.Windows.Forms.ToolStripMenuItem
        Me.MenuItem303 = New System.Windows.Forms.ToolStripMenuItem
        Me.MenuItem300 = New System.Windows.Forms.ToolStripMenuItem
        Me.MenuItem180 = New System.Windows.Forms.ToolStripMenuItem
        Me.MenuItem142 = New System.Windows.Forms.ToolStripMenuItem
        Me.MenuItem47 = New System.Windows.Forms.ToolStripMenuItem
        Me.MenuItem48 = New System.Windows.Forms.ToolStripMenuItem
        Me.MenuItem49 = New System.Windows.Forms.ToolStripMenuItem
        Me.MenuItem50 = New System.Windows.Forms.ToolStripMenuItem
        Me.MenuItem75 = New System.Windows.Forms.ToolStripMenuItem
        Me.MenuItem116 = New System.Windows.Forms.ToolStripMenuItem
        Me.MenuItem122 = New System.Windows.Forms.ToolStripMenuItem
        Me.MenuItem321 = New System.Windows.Forms.ToolStripMenuItem
        Me.MenuItem123 = New System.Windows.Forms.ToolStripMenuItem
        Me.MenuItem138 = New System.Windows.Forms.ToolStripMenuItem
        Me.MenuItem139 = New System.Windows.Forms.ToolStripMenuItem
        Me.MenuItem320 = New System.Windows.Forms.ToolStripMenuItem
        Me.MenuItem140 = New System.Windows.Forms.ToolStripMenuItem
        Me.MenuItem367 = New System.Windows.Forms.ToolStripMenuItem
        Me.MenuItem149 = New System.Windows.Forms.ToolStripMenuItem
        Me.MenuItem150 = New System.Windows.Forms.ToolStripMenuItem
        Me.MenuItem155 = New System.Windows.Forms.ToolStripMenuItem
        Me.MenuItem156 = New System.Windows.Forms.ToolStripMenuItem
        Me.MenuItem158 = New System.Windows.Forms.ToolStripMenuItem
        Me.MenuItem183 = New System.Windows.Forms.ToolStripMenuItem
        Me.MenuItem349 = New System.Windows.Forms.ToolStripMenuItem
        Me.MenuItem364 = New System.Windows.Forms.ToolStripMenuItem
        Me.MenuItem366 = New System.Windows.Forms.ToolStripMenuItem
        Me.MenuItem302 = New System.Windows.Forms.ToolStripMenuItem
        Me.MenuItem57 = New System.Windows.Forms.ToolStripSeparator
        Me.MenuItem55 = New System.Windows.Forms.ToolStripMenuItem
        Me.MenuItem58 = New System.Windows.Forms.ToolStripMenuItem
        Me.MenuItem314 = New System.Windows.Forms.ToolStripMenuItem
        Me.MenuItem387 = New System.Windows.Forms.ToolStripMenuItem
        Me.MenuItem73 = New System.Windows.Forms.ToolStripMenuItem
        Me.MenuItem167 = New System.Windows.Forms.ToolStripSeparator
        Me.MenuItem159 = New System.Windows.Forms.ToolStripMenuItem
        Me.MenuItem360 = New System.Windows.Forms.ToolStripMenuItem
        Me.MenuItem34 = New System.Windows.Forms.ToolStripSeparator
        Me.MenuItem113 = New System.Windows.Forms.ToolStripMenuItem
        Me.MenuItem121 = New System.Windows.Forms.ToolStripMenuItem
        Me.MenuItem81 = New System.Windows.Forms.ToolStripMenuItem
        Me.MenuItem30 = New System.Windows.Forms.ToolStripMenuItem
        Me.MenuItem295 = New System.Windows.Forms.ToolStripMenuItem
        Me.MenuItem319 = New System.Windows.Forms.ToolStripMenuItem
        Me.MenuItem86 = New System.Windows.Forms.ToolStripSeparator
        Me.MenuItem236 = New System.Windows.Forms.ToolStripMenuItem
        Me.MenuItem281 = New System.Windows.Forms.ToolStripMenuItem
        Me.MenuItem258 = New System.Windows.Forms.ToolStripSeparator
        Me.MenuItem262 = New System.Windows.Forms.ToolStripMenuItem
        Me.MenuItem264 = New System.Windows.Forms.ToolStripMenuItem
        Me.MenuItem263 = New System.Windows.Forms.ToolStripMenuItem
        Me.MenuItem265 = New System.Windows.Forms.ToolStripMenuItem
        Me.MenuItem277 = New System.Windows.Forms.ToolStripMenuItem
        Me.MenuItem257 = New System.Windows.Forms.ToolStripMenuItem
        Me.MenuItem260 = New System.Windows.Forms.ToolStripMenuItem
        Me.MenuItem259 = New System.Windows.Forms.ToolStripMenuItem
        Me.MenuItem267 = New System.Windows.Forms.ToolStripMenuItem
        Me.MenuItem261 = New System.Windows.Forms.ToolStripMenuItem
        Me.MenuItem274 = New System.Windows.Forms.ToolStripMenuItem
        Me.MenuItem241 = New System.Windows.Forms.ToolStripSeparator
        Me.MenuItem212 = New System.Windows.Forms.ToolStripMenuItem
        Me.MenuItem230 = New System.Windows.Forms.ToolStripMenuItem
        Me.MenuItem350 = New System.Windows.Forms.ToolStripMenuItem
        Me.MenuItem227 = New System.Windows.Forms.ToolStripMenuItem
        Me.MenuItem210 = New System.Windows.Forms.ToolStripMenuItem
        Me.MenuItem228 = New System.Windows.Forms.ToolStripMenuItem
        Me.MenuItem232 = New System.Windows.Forms.ToolStripSeparator
        Me.MenuItem231 = New System.Windows.Forms.ToolStripMenuItem
        Me.MenuItem233 = New System.Windows.Forms.ToolStripSeparator
        Me.MenuItem229 = New System.Windows.Forms.ToolStripMenuItem
        Me.MenuItem226 = New System.Windows.Forms.ToolStripMenuItem
        Me.MenuItem238 = New System.Windows.Forms.ToolStripSeparator
        Me.MenuItem239 = New System.Windows.Forms.ToolStripMenuItem
        Me.MenuItem240 = New System.Windows.Forms.ToolStripMenuItem
        Me.MenuItem242 = New System.Windows.Forms.ToolStripMenuItem
        Me.MenuItem237 = New System.Windows.Forms.ToolStripSeparator
        Me.MenuItem199 = New System.Windows.Forms.ToolStripMenuItem
        Me.MenuItem147 = New System.Windows.Forms.ToolStripMenuItem
        Me.MenuItem146 = New System.Windows.Forms.ToolStripMenuItem
        Me.MenuItem63 = New System.Windows.Forms.ToolStripMenuItem
        Me.MenuItem87 = New System.Windows.Forms.ToolStripMenuItem
        Me.MenuItem152 = New System.Windows.Forms.ToolStripMenuItem
        Me.MenuItem153 = New System.Windows.Forms.ToolStripMenuItem
        Me.MenuItem154 = New System.Windows.Forms.ToolStripMenuItem
        Me.MenuItem179 = New System.Windows.Forms.ToolStripSeparator
        Me.MenuItem178 = New System.Windows.Forms.ToolStripMenuItem
        Me.MenuItem62 = New System.Windows.Forms.ToolStripMenuItem
        Me.MenuItem108 = New System.Windows.Forms.ToolStripMenuItem
        Me.MenuItem83 = New System.Windows.Forms.ToolStripMenuItem
        Me.MenuItem143 = New System.Windows.Forms.ToolStripSeparator
        Me.MenuItem135 = New System.Windows.Forms.ToolStripMenuItem
        Me.MenuItem136 = New System.Windows.Forms.ToolStripMenuItem
        Me.MenuItem137 = New System.Windows.Forms.ToolStripMenuItem
        Me.MenuItem306 = New System.Windows.Forms.ToolStripMenuItem
        Me.MenuItem185 = New System.Windows.Forms.ToolStripSeparator
        Me.AppearanceControl1 = New TigerMenu.AppearanceControl
        Me.CustomizableMenuStrip1 = New TigerMenu.CustomizableMenuStrip
        Me.MenuItem293 = New System.Windows.Forms.ToolStripMenuItem
        Me.MenuItem294 = New System.Windows.Forms.ToolStripMenuItem
        Me.MenuItem292 = New System.Windows.Forms.ToolStripMenuItem
        Me.TestToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.MenuItem20 = New System.Windows.Forms.ToolStripMenuItem
        Me.MenuItem95 = New System.Windows.Forms.ToolStripMenuItem
        Me.MenuItem96 = New System.Windows.Forms.ToolStripMenuItem
        Me.MenuItem92 = New System.Windows.Forms.ToolStripMenuItem
        Me.MenuItem176 = New System.Windows.Forms.ToolStripMenuItem
        Me.MenuItem109 = New System.Windows.Forms.ToolStripSeparator
        Me.MenuItem107 = New System.Windows.Forms.ToolStripMenuItem
        Me.MenuItem362 = New System.Windows.Forms.ToolStripMenuItem
        Me.MenuItem93 = New System.Windows.Forms.ToolStripMenuItem
        Me.MenuItem94 = New System.Windows.Forms.ToolStripMenuItem
        Me.MenuItem161 = New System.Windows.Forms.ToolStripSeparator
        Me.MenuItem160 = New System.Windows.Forms.ToolStripMenuItem
        Me.MenuItem162 = New System.Windows.Forms.ToolStripSeparator
        Me.MenuItem165 = New System.Windows.Forms.ToolStripMenuItem
        Me.MenuItem177 = New System.Windows.Forms.ToolStripMenuItem
        Me.MenuItem270 = New System.Windows.Forms.ToolStripMenuItem
        Me.MenuItem195 = New System.Windows.Forms.ToolStripSeparator
        Me.MenuItem194 = New System.Windows.Forms.ToolStripMenuItem
        Me.MenuItem196 = New System.Windows.Forms.ToolStripSeparator
        Me.MenuItem301 = New System.Windows.Forms.ToolStripMenuItem
        Me.MenuItem197 = New System.Windows.Forms.ToolStripMenuItem
        Me.MenuItem90 = New System.Windows.Forms.ToolStripMenuItem
        Me.MenuItem390 = New System.Windows.Forms.ToolStripMenuItem
        Me.MenuItem392 = New System.Windows.Forms.ToolStripMenuItem
        Me.MenuItem203 = New System.Windows.Forms.ToolStripSeparator
        Me.MenuItem204 = New System.Windows.Forms.ToolStripMenuItem
        Me.MenuItem283 = New System.Windows.Forms.ToolStripMenuItem
        Me.MenuItem365 = New System.Windows.Forms.ToolStripMenuItem
        Me.MenuItem368 = New System.Windows.Forms.ToolStripMenuItem
        Me.MenuItem377 = New System.Windows.Forms.ToolStripMenuItem
        Me.MenuItem378 = New System.Windows.Forms.ToolStripMenuItem
        Me.MenuItem401 = New System.Windows.Forms.ToolStripMenuItem
        Me.MenuItem402 = New System.Windows.Forms.ToolStripMenuItem
        Me.MenuItem405 = New System.Windows.Forms.ToolStripMenuItem
        Me.MenuItem406 = New System.Windows.Forms.ToolStripMenuItem
        Me.MenuItem407 = New System.Windows.Forms.ToolStripMenuItem
        Me.MenuItem410 = New System.Windows.Forms.ToolStripMenuItem
        Me.MenuItem408 = New System.Windows.Forms.ToolStripMenuItem
        Me.MenuItem409 = New System.Windows.Forms.ToolStripMenuItem
        Me.MenuItem421 = New System.Windows.Forms.ToolStripMenuItem
        Me.MenuItem422 = New System.Windows.Forms.ToolStripMenuItem
        Me.MenuItem423 = New System.Windows.Forms.ToolStripMenuItem
        Me.MenuItem424 = New System.Windows.Forms.ToolStripMenuItem
        Me.MenuItem411 = New System.Windows.Forms.ToolStripMenuItem
        Me.MenuItem416 = New System.Windows.Forms.ToolStripMenuItem
        Me.MenuItem412 = New System.Windows.Forms.ToolStripMenuItem
        Me.MenuItem413 = New System.Windows.Forms.ToolStripMenuItem
        Me.MenuItem414 = New System.Windows.Forms.ToolStripMenuItem
        Me.MenuItem415 = New System.Windows.Forms.ToolStripMenuItem
        Me.MenuItem417 = New System.Windows.Forms.ToolStripMenuItem
        Me.MenuItem425 = New System.Windows.Forms.ToolStripMenuItem
        Me.MenuItem426 = New System.Windows.Forms.ToolStripMenuItem
        Me.MenuItem427 = New System.Windows.Forms.ToolStripMenuItem
        Me.MenuItem436 = New System.Windows.Forms.ToolStripMenuItem
        Me.MenuItem437 = New System.Windows.Forms.ToolStripMenuItem
        Me.MenuItem438 = New System.Windows.Forms.ToolStripMenuItem
        Me.MenuItem439 = New System.Windows.Forms.ToolStripMenuItem
        Me.MenuItem440 = New System.Windows.Forms.ToolStripMenuItem
        Me.MenuItem441 = New System.Windows.Forms.ToolStripMenuItem
        Me.MenuItem442 = New System.Windows.Forms.ToolStripMenuItem
        Me.MenuItem443 = New System.Windows.Forms.ToolStripMenuItem
        Me.MenuItem445 = New System.Windows.Forms.ToolStripMenuItem
        Me.MenuItem446 = New System.Windows.Forms.ToolStripMenuItem
        Me.MenuItem447 = New System.Windows.Forms.ToolStripMenuItem
        Me.MenuItem448 = New System.Windows.Forms.ToolStripMenuItem
        Me.MenuItem6 = New System.Windows.Forms.ToolStripMenuItem
        Me.MenuItem8 = New System.Windows.Forms.ToolStripMenuItem
        Me.MenuItem78 = New System.Windows.Forms.ToolStripMenuItem
        Me.MenuItem76 = New System.Windows.Forms.ToolStripMenuItem
        Me.MenuItem280 = New System.Windows.Forms.ToolStripMenuItem
        Me.MenuItem9 = New System.Windows.Forms.ToolStripSeparator
        Me.MenuItem74 = New System.Windows.Forms.ToolStripMenuItem
        Me.MenuItem79 = New System.Windows.Forms.ToolStripMenuItem
        Me.MenuItem299 = New System.Windows.Forms.ToolStripMenuItem
        Me.MenuItem133 = New System.Windows.Forms.ToolStripMenuItem
        Me.MenuItem148 = New System.Windows.Forms.ToolStripMenuItem
        Me.MenuItem444 = New System.Windows.Forms.ToolStripMenuItem
        Me.MenuItem373 = New System.Windows.Forms.ToolStripMenuItem
        Me.MenuItem374 = New System.Windows.Forms.ToolStripMenuItem
        Me.MenuItem375 = New System.Windows.Forms.ToolStripMenuItem
        Me.MenuItem326 = New System.Windows.Forms.ToolStripMenuItem
        Me.MenuItem389 = New System.Windows.Forms.ToolStripMenuItem
        Me.MenuItem134 = New System.Windows.Forms.ToolStripSeparator
        Me.MenuItem351 = New System.Windows.Forms.ToolStripMenuItem
        Me.MenuItem352 = New System.Windows.Forms.ToolStripMenuItem
        Me.MenuItem353 = New System.Windows.Forms.ToolStripSeparator
        Me.MenuItem144 = New System.Windows.Forms.ToolStripMenuItem
        Me.MenuItem145 = New System.Windows.Forms.ToolStripSeparator
        Me.MenuItem312 = New System.Windows.Forms.ToolStripMenuItem
        Me.MenuItem311 = New System.Windows.Forms.ToolStripMenuItem
        Me.MenuItem316 = New System.Windows.Forms.ToolStripMenuItem
        Me.MenuItem317 = New System.Windows.Forms.ToolStripMenuItem
        Me.MenuItem322 = New System.Windows.Forms.ToolStripMenuItem
        Me.MenuItem323 = New System.Windows.Forms.ToolStripMenuItem
        Me.MenuItem381 = New System.Windows.Forms.ToolStripMenuItem
        Me.MenuItem382 = New System.Windows.Forms.ToolStripMenuItem
        Me.MenuItem383 = New System.Windows.Forms.ToolStripMenuItem
        Me.MenuItem384 = New System.Windows.Forms.ToolStripMenuItem
        Me.MenuItem403 = New System.Windows.Forms.ToolStripMenuItem
        Me.MenuItem428 = New System.Windows.Forms.ToolStripMenuItem
        Me.MenuItem313 = New System.Windows.Forms.ToolStripSeparator
        Me.MenuItem91 = New System.Windows.Forms.ToolStripMenuItem
        Me.MenuItem10 = New System.Windows.Forms.ToolStripMenuItem
        Me.MenuItem201 = New System.Windows.Forms.ToolStripMenuItem
        Me.MenuItem163 = New System.Windows.Forms.ToolStripMenuItem
        Me.MenuItem61 = New System.Windows.Forms.ToolStripMenuItem
        Me.MenuItem309 = New System.Windows.Forms.ToolStripMenuItem
        Me.MenuItem344 = New System.Windows.Forms.ToolStripMenuItem
        Me.MenuItem82 = New System.Windows.Forms.ToolStripSeparator
        Me.MenuItem151 = New System.Windows.Forms.ToolStripMenuItem
        Me.MenuItem29 = New System.Windows.Forms.ToolStripMenuItem
        Me.MenuItem266 = New System.Windows.Forms.ToolStripMenuItem
        Me.ขอมลการทำงานToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ขอมลทะเบยนประวตToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ขอมลทะเบยนประวตพนกงานลาออกToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ตรวจสอบเลขทบญชToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.CustomizableMenuStrip1.SuspendLayout()
        Me.SuspendLayout()
        '
        'MenuItem1
        '
        Me.MenuItem1.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.MenuItem2, Me.MenuItem132, Me.MenuItem104, Me.MenuItem247, Me.MenuItem65, Me.MenuItem11, Me.MenuItem125, Me.MenuItem328, Me.MenuItem77, Me.MenuItem98, Me.MenuItem126, Me.MenuItem4, Me.MenuItem120, Me.MenuItem112, Me.MenuItem189, Me.MenuItem235, Me.MenuItem276, Me.MenuItem103, Me.MenuItem22, Me.MenuItem330, Me.MenuItem182, Me.MenuItem21, Me.MenuItem275, Me.MenuItem221, Me.MenuItem206, Me.MenuItem243, Me.MenuItem253, Me.MenuItem278, Me.MenuItem244, Me.MenuItem272, Me.MenuItem246, Me.MenuItem273, Me.MenuItem256, Me.MenuItem251, Me.MenuItem252, Me.MenuItem254, Me.MenuItem255, Me.MenuItem245, Me.MenuItem248, Me.MenuItem250, Me.MenuItem249, Me.MenuItem279, Me.MenuItem356, Me.MenuItem89, Me.MenuItem205})
        Me.MenuItem1.Name = "MenuItem1"
        Me.MenuItem1.Size = New System.Drawing.Size(91, 20)
        Me.MenuItem1.Text = "ข้อมูลการทำงาน"
        '
        'MenuItem2
        '
        Me.MenuItem2.Image = CType(resources.GetObject("MenuItem2.Image"), System.Drawing.Image)
        Me.MenuItem2.Name = "MenuItem2"
        Me.MenuItem2.Size = New System.Drawing.Size(253, 22)
        Me.MenuItem2.Text = "ข้อมูลทะเบียนประวัติ"
        '
        'MenuItem132
        '
        Me.MenuItem132.Image = CType(resources.GetObject("MenuItem132.Image"), System.Drawing.Image)
        Me.MenuItem132.Name = "MenuItem132"
        Me.MenuItem132.Size = New System.Drawing.Size(253, 22)
        Me.MenuItem132.Text = "ข้อมูลทะเบียนประวัติพนักงาน (ลาออก)"
        '
        'MenuItem104
        '
        Me.MenuItem104.Image = CType(resources.GetObject("MenuItem104.Image"), System.Drawing.Image)
        Me.MenuItem104.Name = "MenuItem104"
        Me.MenuItem104.Size = New System.Drawing.Size(253, 22)
        Me.MenuItem104.Text = "ตรวจสอบเลขที่บัญชี"
        '
        'MenuItem247
        '
        Me.MenuItem247.Image = CType(resources.GetObject("MenuItem247.Image"), System.Drawing.Image)
        Me.MenuItem247.Name = "MenuItem247"
        Me.MenuItem247.Size = New System.Drawing.Size(253, 22)
        Me.MenuItem247.Text = "ตรวจสอบยอดสะสมพนักงาน"
        Me.MenuItem247.Visible = False
        '
        'MenuItem65
        '
        Me.MenuItem65.Name = "MenuItem65"
        Me.MenuItem65.Size = New System.Drawing.Size(250, 6)
        '
        'MenuItem11
        '
        Me.MenuItem11.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.MenuItem15, Me.MenuItem345, Me.MenuItem16, Me.MenuItem17, Me.MenuItem291, Me.MenuItem18, Me.MenuItem13, Me.MenuItem318, Me.MenuItem282, Me.MenuItem340, Me.MenuItem341, Me.MenuItem342, Me.MenuItem60, Me.MenuItem187, Me.MenuItem119, Me.MenuItem84, Me.MenuItem3, Me.MenuItem117, Me.MenuItem12, Me.MenuItem85})
        Me.MenuItem11.Image = CType(resources.GetObject("MenuItem11.Image"), System.Drawing.Image)
        Me.MenuItem11.Name = "MenuItem11"
        Me.MenuItem11.Size = New System.Drawing.Size(253, 22)
        Me.MenuItem11.Text = "บันทึกรายได้ / รายหัก"
        '
        'MenuItem15
        '
        Me.MenuItem15.Image = CType(resources.GetObject("MenuItem15.Image"), System.Drawing.Image)
        Me.MenuItem15.Name = "MenuItem15"
        Me.MenuItem15.Size = New System.Drawing.Size(346, 22)
        Me.MenuItem15.Text = "บันทึกรายได้ / รายหัก ประจำ"
        '
        'MenuItem345
        '
        Me.MenuItem345.Image = CType(resources.GetObject("MenuItem345.Image"), System.Drawing.Image)
        Me.MenuItem345.Name = "MenuItem345"
        Me.MenuItem345.Size = New System.Drawing.Size(346, 22)
        Me.MenuItem345.Text = "กำหนดเงินค่าตำแหน่งตามระดับ"
        Me.MenuItem345.Visible = False
        '
        'MenuItem16
        '
        Me.MenuItem16.Image = CType(resources.GetObject("MenuItem16.Image"), System.Drawing.Image)
        Me.MenuItem16.Name = "MenuItem16"
        Me.MenuItem16.Size = New System.Drawing.Size(346, 22)
        Me.MenuItem16.Text = "บันทึกรายได้ / รายหัก แต่ละคน"
        '
        'MenuItem17
        '
        Me.MenuItem17.Image = CType(resources.GetObject("MenuItem17.Image"), System.Drawing.Image)
        Me.MenuItem17.Name = "MenuItem17"
        Me.MenuItem17.Size = New System.Drawing.Size(346, 22)
        Me.MenuItem17.Text = "บันทึกรายได้ / รายหัก ทุกคน"
        '
        'MenuItem291
        '
        Me.MenuItem291.Image = CType(resources.GetObject("MenuItem291.Image"), System.Drawing.Image)
        Me.MenuItem291.Name = "MenuItem291"
        Me.MenuItem291.Size = New System.Drawing.Size(346, 22)
        Me.MenuItem291.Text = "บันทึกรายการได้/รายการหัก(ปี/เดือน/งวด)"
        '
        'MenuItem18
        '
        Me.MenuItem18.Name = "MenuItem18"
        Me.MenuItem18.Size = New System.Drawing.Size(343, 6)
        '
        'MenuItem13
        '
        Me.MenuItem13.Image = CType(resources.GetObject("MenuItem13.Image"), System.Drawing.Image)
        Me.MenuItem13.Name = "MenuItem13"
        Me.MenuItem13.Size = New System.Drawing.Size(346, 22)
        Me.MenuItem13.Text = "Import รายได้ / รายหัก ต่องวด (ทีละรายการ) เข้าระบบ"
        '
        'MenuItem318
        '
        Me.MenuItem318.Image = CType(resources.GetObject("MenuItem318.Image"), System.Drawing.Image)
        Me.MenuItem318.Name = "MenuItem318"
        Me.MenuItem318.Size = New System.Drawing.Size(346, 22)
        Me.MenuItem318.Text = "Import รายได้ / รายหัก ต่องวด (ทีละรายการ)(PRILATO)"
        Me.MenuItem318.Visible = False
        '
        'MenuItem282
        '
        Me.MenuItem282.Image = CType(resources.GetObject("MenuItem282.Image"), System.Drawing.Image)
        Me.MenuItem282.Name = "MenuItem282"
        Me.MenuItem282.Size = New System.Drawing.Size(346, 22)
        Me.MenuItem282.Text = "Import รายได้/ รายหัก ต่องวด (เลือกครั้งละหลายรายการ)"
        '
        'MenuItem340
        '
        Me.MenuItem340.Image = CType(resources.GetObject("MenuItem340.Image"), System.Drawing.Image)
        Me.MenuItem340.Name = "MenuItem340"
        Me.MenuItem340.Size = New System.Drawing.Size(346, 22)
        Me.MenuItem340.Text = "ตั้งค่า CapMax รายการได้/รายการหัก ต่องวด"
        Me.MenuItem340.Visible = False
        '
        'MenuItem341
        '
        Me.MenuItem341.Image = CType(resources.GetObject("MenuItem341.Image"), System.Drawing.Image)
        Me.MenuItem341.Name = "MenuItem341"
        Me.MenuItem341.Size = New System.Drawing.Size(346, 22)
        Me.MenuItem341.Text = "Import ข้อมูล CapMax (ทีละรายการ) เข้าระบบ"
        Me.MenuItem341.Visible = False
        '
        'MenuItem342
        '
        Me.MenuItem342.Image = CType(resources.GetObject("MenuItem342.Image"), System.Drawing.Image)
        Me.MenuItem342.Name = "MenuItem342"
        Me.MenuItem342.Size = New System.Drawing.Size(346, 22)
        Me.MenuItem342.Text = "Import รายได้/ รายหัก ต่องวด AA (เลือกครั้งละหลายรายการ)"
        Me.MenuItem342.Visible = False
        '
        'MenuItem60
        '
        Me.MenuItem60.Image = CType(resources.GetObject("MenuItem60.Image"), System.Drawing.Image)
        Me.MenuItem60.Name = "MenuItem60"
        Me.MenuItem60.Size = New System.Drawing.Size(346, 22)
        Me.MenuItem60.Text = "Import รายได้ / รายหัก เข้าระบบ (K and U)"
        Me.MenuItem60.Visible = False
        '
        'MenuItem187
        '
        Me.MenuItem187.Image = CType(resources.GetObject("MenuItem187.Image"), System.Drawing.Image)
        Me.MenuItem187.Name = "MenuItem187"
        Me.MenuItem187.Size = New System.Drawing.Size(346, 22)
        Me.MenuItem187.Text = "Import รายได้ / รายหัก เข้าระบบ (พิเศษ)"
        Me.MenuItem187.Visible = False
        '
        'MenuItem119
        '
        Me.MenuItem119.Image = CType(resources.GetObject("MenuItem119.Image"), System.Drawing.Image)
        Me.MenuItem119.Name = "MenuItem119"
        Me.MenuItem119.Size = New System.Drawing.Size(346, 22)
        Me.MenuItem119.Text = "Import รายได้ / รายหัก ประจำ เข้าระบบ"
        '
        'MenuItem84
        '
        Me.MenuItem84.Name = "MenuItem84"
        Me.MenuItem84.Size = New System.Drawing.Size(343, 6)
        '
        'MenuItem3
        '
        Me.MenuItem3.Image = CType(resources.GetObject("MenuItem3.Image"), System.Drawing.Image)
        Me.MenuItem3.Name = "MenuItem3"
        Me.MenuItem3.Size = New System.Drawing.Size(346, 22)
        Me.MenuItem3.Text = "Export รายได้ / รายหัก  (Text File)"
        '
        'MenuItem117
        '
        Me.MenuItem117.Image = CType(resources.GetObject("MenuItem117.Image"), System.Drawing.Image)
        Me.MenuItem117.Name = "MenuItem117"
        Me.MenuItem117.Size = New System.Drawing.Size(346, 22)
        Me.MenuItem117.Text = "Export รายได้ / รายหัก (Excel)"
        '
        'MenuItem12
        '
        Me.MenuItem12.Image = CType(resources.GetObject("MenuItem12.Image"), System.Drawing.Image)
        Me.MenuItem12.Name = "MenuItem12"
        Me.MenuItem12.Size = New System.Drawing.Size(346, 22)
        Me.MenuItem12.Text = "Export รายได้ / รายหัก ประจำ  (Excel)"
        '
        'MenuItem85
        '
        Me.MenuItem85.Name = "MenuItem85"
        Me.MenuItem85.Size = New System.Drawing.Size(343, 6)
        '
        'MenuItem125
        '
        Me.MenuItem125.Image = CType(resources.GetObject("MenuItem125.Image"), System.Drawing.Image)
        Me.MenuItem125.Name = "MenuItem125"
        Me.MenuItem125.Size = New System.Drawing.Size(253, 22)
        Me.MenuItem125.Text = "ข้อมูลจากระบบเงินกู้"
        '
        'MenuItem328
        '
        Me.MenuItem328.Image = CType(resources.GetObject("MenuItem328.Image"), System.Drawing.Image)
        Me.MenuItem328.Name = "MenuItem328"
        Me.MenuItem328.Size = New System.Drawing.Size(253, 22)
        Me.MenuItem328.Text = "บันทึกข้อมูล CostCenter"
        Me.MenuItem328.Visible = False
        '
        'MenuItem77
        '
        Me.MenuItem77.Name = "MenuItem77"
        Me.MenuItem77.Size = New System.Drawing.Size(250, 6)
        '
        'MenuItem98
        '
        Me.MenuItem98.Image = CType(resources.GetObject("MenuItem98.Image"), System.Drawing.Image)
        Me.MenuItem98.Name = "MenuItem98"
        Me.MenuItem98.Size = New System.Drawing.Size(253, 22)
        Me.MenuItem98.Text = "ข้อมูลรายการหักจากการเบิกผ่าน Web"
        Me.MenuItem98.Visible = False
        '
        'MenuItem126
        '
        Me.MenuItem126.Name = "MenuItem126"
        Me.MenuItem126.Size = New System.Drawing.Size(250, 6)
        Me.MenuItem126.Visible = False
        '
        'MenuItem4
        '
        Me.MenuItem4.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.MenuItem128, Me.MenuItem129, Me.MenuItem97, Me.MenuItem315, Me.MenuItem376, Me.MenuItem380})
        Me.MenuItem4.Image = CType(resources.GetObject("MenuItem4.Image"), System.Drawing.Image)
        Me.MenuItem4.Name = "MenuItem4"
        Me.MenuItem4.Size = New System.Drawing.Size(253, 22)
        Me.MenuItem4.Text = "บันทึกการปรับเงินเดือน"
        '
        'MenuItem128
        '
        Me.MenuItem128.Image = CType(resources.GetObject("MenuItem128.Image"), System.Drawing.Image)
        Me.MenuItem128.Name = "MenuItem128"
        Me.MenuItem128.Size = New System.Drawing.Size(371, 22)
        Me.MenuItem128.Text = "บันทึกการปรับเงินเดือน (แต่ละคน)"
        '
        'MenuItem129
        '
        Me.MenuItem129.Image = CType(resources.GetObject("MenuItem129.Image"), System.Drawing.Image)
        Me.MenuItem129.Name = "MenuItem129"
        Me.MenuItem129.Size = New System.Drawing.Size(371, 22)
        Me.MenuItem129.Text = "บันทึกการปรับเงินเดือน (เป็นกลุ่ม)"
        '
        'MenuItem97
        '
        Me.MenuItem97.Image = CType(resources.GetObject("MenuItem97.Image"), System.Drawing.Image)
        Me.MenuItem97.Name = "MenuItem97"
        Me.MenuItem97.Size = New System.Drawing.Size(371, 22)
        Me.MenuItem97.Text = "บันทึกการปรับเงินเดือน (เป็นกลุ่ม)(ประวัติการปรับเงินเดือนย้อนหลัง)"
        '
        'MenuItem315
        '
        Me.MenuItem315.Image = CType(resources.GetObject("MenuItem315.Image"), System.Drawing.Image)
        Me.MenuItem315.Name = "MenuItem315"
        Me.MenuItem315.Size = New System.Drawing.Size(371, 22)
        Me.MenuItem315.Text = "ลบรายการการปรับเงินเดือนเป็นกลุ่ม"
        '
        'MenuItem376
        '
        Me.MenuItem376.Image = CType(resources.GetObject("MenuItem376.Image"), System.Drawing.Image)
        Me.MenuItem376.Name = "MenuItem376"
        Me.MenuItem376.Size = New System.Drawing.Size(371, 22)
        Me.MenuItem376.Text = "บันทึกการขอแก้ไขปรับปรุงเงินเดือน"
        Me.MenuItem376.Visible = False
        '
        'MenuItem380
        '
        Me.MenuItem380.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.MenuItem386, Me.MenuItem385})
        Me.MenuItem380.Image = My.Resources.Resources._46
        Me.MenuItem380.Name = "MenuItem380"
        Me.MenuItem380.Size = New System.Drawing.Size(371, 22)
        Me.MenuItem380.Text = "Import csv. File เพื่อนำเข้าข้อมูลในการออกหนังสือรับรอง"
        Me.MenuItem380.Visible = False
        '
        'MenuItem386
        '
        Me.MenuItem386.Image = My.Resources.Resources._46
        Me.MenuItem386.Name = "MenuItem386"
        Me.MenuItem386.Size = New System.Drawing.Size(332, 22)
        Me.MenuItem386.Text = "Export Data เงินเดือน/โบนัส (meldelio)"
        '
        'MenuItem385
        '
        Me.MenuItem385.Image = My.Resources.Resources._46
        Me.MenuItem385.Name = "MenuItem385"
        Me.MenuItem385.Size = New System.Drawing.Size(332, 22)
        Me.MenuItem385.Text = "Import csv. File เพื่อนำเข้าข้อมูลในการออกหนังสือรับรอง"
        '
        'MenuItem120
        '
        Me.MenuItem120.Image = CType(resources.GetObject("MenuItem120.Image"), System.Drawing.Image)
        Me.MenuItem120.Name = "MenuItem120"
        Me.MenuItem120.Size = New System.Drawing.Size(253, 22)
        Me.MenuItem120.Text = "บันทึกการปรับรายได้ประจำ"
        '
        'MenuItem112
        '
        Me.MenuItem112.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.MenuItem190, Me.MenuItem191})
        Me.MenuItem112.Image = CType(resources.GetObject("MenuItem112.Image"), System.Drawing.Image)
        Me.MenuItem112.Name = "MenuItem112"
        Me.MenuItem112.Size = New System.Drawing.Size(253, 22)
        Me.MenuItem112.Text = "บันทึกการจ่ายโบนัส "
        '
        'MenuItem190
        '
        Me.MenuItem190.Image = CType(resources.GetObject("MenuItem190.Image"), System.Drawing.Image)
        Me.MenuItem190.Name = "MenuItem190"
        Me.MenuItem190.Size = New System.Drawing.Size(173, 22)
        Me.MenuItem190.Text = "ประวัติการบันทึกโบนัส"
        '
        'MenuItem191
        '
        Me.MenuItem191.Image = CType(resources.GetObject("MenuItem191.Image"), System.Drawing.Image)
        Me.MenuItem191.Name = "MenuItem191"
        Me.MenuItem191.Size = New System.Drawing.Size(173, 22)
        Me.MenuItem191.Text = "นำข้อมูลโบนัสเข้าระบบ"
        '
        'MenuItem189
        '
        Me.MenuItem189.Name = "MenuItem189"
        Me.MenuItem189.Size = New System.Drawing.Size(250, 6)
        '
        'MenuItem235
        '
        Me.MenuItem235.Image = CType(resources.GetObject("MenuItem235.Image"), System.Drawing.Image)
        Me.MenuItem235.Name = "MenuItem235"
        Me.MenuItem235.Size = New System.Drawing.Size(253, 22)
        Me.MenuItem235.Text = "คำนวณคะแนนในการประเมินผลงาน"
        Me.MenuItem235.Visible = False
        '
        'MenuItem276
        '
        Me.MenuItem276.Image = CType(resources.GetObject("MenuItem276.Image"), System.Drawing.Image)
        Me.MenuItem276.Name = "MenuItem276"
        Me.MenuItem276.Size = New System.Drawing.Size(253, 22)
        Me.MenuItem276.Text = "คำนวณเงินโบนัส"
        '
        'MenuItem103
        '
        Me.MenuItem103.Image = CType(resources.GetObject("MenuItem103.Image"), System.Drawing.Image)
        Me.MenuItem103.Name = "MenuItem103"
        Me.MenuItem103.Size = New System.Drawing.Size(253, 22)
        Me.MenuItem103.Text = "คำนวณเงินโบนัส (Qorvane)"
        Me.MenuItem103.Visible = False
        '
        'MenuItem22
        '
        Me.MenuItem22.Image = CType(resources.GetObject("MenuItem22.Image"), System.Drawing.Image)
        Me.MenuItem22.Name = "MenuItem22"
        Me.MenuItem22.Size = New System.Drawing.Size(253, 22)
        Me.MenuItem22.Text = "คำนวณโบนัส (โรงเหล็ก)"
        Me.MenuItem22.Visible = False
        '
        'MenuItem330
        '
        Me.MenuItem330.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.MenuItem369, Me.MenuItem370})
        Me.MenuItem330.Image = CType(resources.GetObject("MenuItem330.Image"), System.Drawing.Image)
        Me.MenuItem330.Name = "MenuItem330"
        Me.MenuItem330.Size = New System.Drawing.Size(253, 22)
        Me.MenuItem330.Text = "คำนวณโบนัส(VELLARO)"
        Me.MenuItem330.Visible = False
        '
        'MenuItem369
        '
        Me.MenuItem369.Name = "MenuItem369"
        Me.MenuItem369.Size = New System.Drawing.Size(238, 22)
        Me.MenuItem369.Text = "คำนวณโบนัส (pelveria)"
        Me.MenuItem369.Visible = False
        '
        'MenuItem370
        '
        Me.MenuItem370.Name = "MenuItem370"
        Me.MenuItem370.Size = New System.Drawing.Size(238, 22)
        Me.MenuItem370.Text = "ประวัติการจ่ายโบนัส (pelveria)"
        Me.MenuItem370.Visible = False
        '
        'MenuItem182
        '
        Me.MenuItem182.Name = "MenuItem182"
        Me.MenuItem182.Size = New System.Drawing.Size(250, 6)
        '
        'MenuItem21
        '
        Me.MenuItem21.Image = CType(resources.GetObject("MenuItem21.Image"), System.Drawing.Image)
        Me.MenuItem21.Name = "MenuItem21"
        Me.MenuItem21.Size = New System.Drawing.Size(253, 22)
        Me.MenuItem21.Text = "คำนวณเงินชดเชย"
        '
        'MenuItem275
        '
        Me.MenuItem275.Image = CType(resources.GetObject("MenuItem275.Image"), System.Drawing.Image)
        Me.MenuItem275.Name = "MenuItem275"
        Me.MenuItem275.Size = New System.Drawing.Size(253, 22)
        Me.MenuItem275.Text = "บันทึกเงินชดเชย กรณีอายุงานไม่เกิน 5 ปี"
        '
        'MenuItem221
        '
        Me.MenuItem221.Name = "MenuItem221"
        Me.MenuItem221.Size = New System.Drawing.Size(250, 6)
        '
        'MenuItem206
        '
        Me.MenuItem206.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.MenuItem208, Me.MenuItem354, Me.MenuItem219, Me.MenuItem211, Me.MenuItem209, Me.MenuItem218, Me.MenuItem234, Me.MenuItem222, Me.MenuItem217, Me.MenuItem224, Me.MenuItem420, Me.MenuItem88, Me.MenuItem400, Me.MenuItem19, Me.MenuItem213, Me.MenuItem216, Me.MenuItem220})
        Me.MenuItem206.Image = CType(resources.GetObject("MenuItem206.Image"), System.Drawing.Image)
        Me.MenuItem206.Name = "MenuItem206"
        Me.MenuItem206.Size = New System.Drawing.Size(253, 22)
        Me.MenuItem206.Text = "สวัสดิการการกู้เงิน"
        '
        'MenuItem208
        '
        Me.MenuItem208.Image = CType(resources.GetObject("MenuItem208.Image"), System.Drawing.Image)
        Me.MenuItem208.Name = "MenuItem208"
        Me.MenuItem208.Size = New System.Drawing.Size(253, 22)
        Me.MenuItem208.Text = "การตั้งค่าสวัสดิการเงินกู้"
        '
        'MenuItem354
        '
        Me.MenuItem354.Image = CType(resources.GetObject("MenuItem354.Image"), System.Drawing.Image)
        Me.MenuItem354.Name = "MenuItem354"
        Me.MenuItem354.Size = New System.Drawing.Size(253, 22)
        Me.MenuItem354.Text = "ตั้งค่าวงเงินกู้ทั้งหมดของบริษัท"
        Me.MenuItem354.Visible = False
        '
        'MenuItem219
        '
        Me.MenuItem219.Name = "MenuItem219"
        Me.MenuItem219.Size = New System.Drawing.Size(250, 6)
        '
        'MenuItem211
        '
        Me.MenuItem211.Image = CType(resources.GetObject("MenuItem211.Image"), System.Drawing.Image)
        Me.MenuItem211.Name = "MenuItem211"
        Me.MenuItem211.Size = New System.Drawing.Size(253, 22)
        Me.MenuItem211.Text = "บันทึกสวัสดิการเงินกู้"
        '
        'MenuItem209
        '
        Me.MenuItem209.Image = CType(resources.GetObject("MenuItem209.Image"), System.Drawing.Image)
        Me.MenuItem209.Name = "MenuItem209"
        Me.MenuItem209.Size = New System.Drawing.Size(253, 22)
        Me.MenuItem209.Text = "บันทึกสวัสดิการเงินกู้ (พนักงานลาออก)"
        '
        'MenuItem218
        '
        Me.MenuItem218.Image = CType(resources.GetObject("MenuItem218.Image"), System.Drawing.Image)
        Me.MenuItem218.Name = "MenuItem218"
        Me.MenuItem218.Size = New System.Drawing.Size(253, 22)
        Me.MenuItem218.Text = "ตรวจสอบสถานะพนักงาน"
        '
        'MenuItem234
        '
        Me.MenuItem234.Image = CType(resources.GetObject("MenuItem234.Image"), System.Drawing.Image)
        Me.MenuItem234.Name = "MenuItem234"
        Me.MenuItem234.Size = New System.Drawing.Size(253, 22)
        Me.MenuItem234.Text = "แจ้งเตือนพนักงานลาออก"
        '
        'MenuItem222
        '
        Me.MenuItem222.Name = "MenuItem222"
        Me.MenuItem222.Size = New System.Drawing.Size(250, 6)
        '
        'MenuItem217
        '
        Me.MenuItem217.Image = CType(resources.GetObject("MenuItem217.Image"), System.Drawing.Image)
        Me.MenuItem217.Name = "MenuItem217"
        Me.MenuItem217.Size = New System.Drawing.Size(253, 22)
        Me.MenuItem217.Text = "คืนเงินประกัน"
        Me.MenuItem217.Visible = False
        '
        'MenuItem224
        '
        Me.MenuItem224.Image = CType(resources.GetObject("MenuItem224.Image"), System.Drawing.Image)
        Me.MenuItem224.Name = "MenuItem224"
        Me.MenuItem224.Size = New System.Drawing.Size(253, 22)
        Me.MenuItem224.Text = "โอนข้อมูลไปยังรายการหัก"
        '
        'MenuItem420
        '
        Me.MenuItem420.Image = My.Resources.Resources._35
        Me.MenuItem420.Name = "MenuItem420"
        Me.MenuItem420.Size = New System.Drawing.Size(253, 22)
        Me.MenuItem420.Text = "Import สวัสดิการเงินกู้พนักงานเข้าระบบ"
        Me.MenuItem420.Visible = False
        '
        'MenuItem88
        '
        Me.MenuItem88.Name = "MenuItem88"
        Me.MenuItem88.Size = New System.Drawing.Size(250, 6)
        '
        'MenuItem400
        '
        Me.MenuItem400.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.MenuItem223, Me.MenuItem225})
        Me.MenuItem400.Image = CType(resources.GetObject("MenuItem400.Image"), System.Drawing.Image)
        Me.MenuItem400.Name = "MenuItem400"
        Me.MenuItem400.Size = New System.Drawing.Size(253, 22)
        Me.MenuItem400.Text = "สวัสดิการเงินกู้"
        Me.MenuItem400.Visible = False
        '
        'MenuItem223
        '
        Me.MenuItem223.Name = "MenuItem223"
        Me.MenuItem223.Size = New System.Drawing.Size(79, 22)
        Me.MenuItem223.Text = "-"
        Me.MenuItem223.Visible = False
        '
        'MenuItem225
        '
        Me.MenuItem225.Name = "MenuItem225"
        Me.MenuItem225.Size = New System.Drawing.Size(79, 22)
        Me.MenuItem225.Text = "-"
        Me.MenuItem225.Visible = False
        '
        'MenuItem19
        '
        Me.MenuItem19.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.MenuItem23, Me.MenuItem115, Me.MenuItem14, Me.MenuItem7})
        Me.MenuItem19.Image = CType(resources.GetObject("MenuItem19.Image"), System.Drawing.Image)
        Me.MenuItem19.Name = "MenuItem19"
        Me.MenuItem19.Size = New System.Drawing.Size(253, 22)
        Me.MenuItem19.Text = "คำนวณเงินพิเศษ"
        Me.MenuItem19.Visible = False
        '
        'MenuItem23
        '
        Me.MenuItem23.Image = CType(resources.GetObject("MenuItem23.Image"), System.Drawing.Image)
        Me.MenuItem23.Name = "MenuItem23"
        Me.MenuItem23.Size = New System.Drawing.Size(190, 22)
        Me.MenuItem23.Text = "คำนวณปรับเงินเดือน"
        Me.MenuItem23.Visible = False
        '
        'MenuItem115
        '
        Me.MenuItem115.Image = CType(resources.GetObject("MenuItem115.Image"), System.Drawing.Image)
        Me.MenuItem115.Name = "MenuItem115"
        Me.MenuItem115.Size = New System.Drawing.Size(190, 22)
        Me.MenuItem115.Text = "บันทึกการปรับเงินได้ประจำ"
        Me.MenuItem115.Visible = False
        '
        'MenuItem14
        '
        Me.MenuItem14.Image = CType(resources.GetObject("MenuItem14.Image"), System.Drawing.Image)
        Me.MenuItem14.Name = "MenuItem14"
        Me.MenuItem14.Size = New System.Drawing.Size(190, 22)
        Me.MenuItem14.Text = "คำนวณเงินกู้"
        Me.MenuItem14.Visible = False
        '
        'MenuItem7
        '
        Me.MenuItem7.Image = CType(resources.GetObject("MenuItem7.Image"), System.Drawing.Image)
        Me.MenuItem7.Name = "MenuItem7"
        Me.MenuItem7.Size = New System.Drawing.Size(190, 22)
        Me.MenuItem7.Text = "บันทึกเงินเบิกล่วงหน้า"
        Me.MenuItem7.Visible = False
        '
        'MenuItem213
        '
        Me.MenuItem213.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.MenuItem214, Me.MenuItem215})
        Me.MenuItem213.Image = CType(resources.GetObject("MenuItem213.Image"), System.Drawing.Image)
        Me.MenuItem213.Name = "MenuItem213"
        Me.MenuItem213.Size = New System.Drawing.Size(253, 22)
        Me.MenuItem213.Text = "สวัสดิการเงินกู้ธนาคาร"
        Me.MenuItem213.Visible = False
        '
        'MenuItem214
        '
        Me.MenuItem214.Image = CType(resources.GetObject("MenuItem214.Image"), System.Drawing.Image)
        Me.MenuItem214.Name = "MenuItem214"
        Me.MenuItem214.Size = New System.Drawing.Size(205, 22)
        Me.MenuItem214.Text = "บันทึกสวัสดิการเงินกู้ธนาคาร"
        '
        'MenuItem215
        '
        Me.MenuItem215.Image = CType(resources.GetObject("MenuItem215.Image"), System.Drawing.Image)
        Me.MenuItem215.Name = "MenuItem215"
        Me.MenuItem215.Size = New System.Drawing.Size(205, 22)
        Me.MenuItem215.Text = "รายงานสวัสดิการเงินกู้ธนาคาร"
        '
        'MenuItem216
        '
        Me.MenuItem216.Image = CType(resources.GetObject("MenuItem216.Image"), System.Drawing.Image)
        Me.MenuItem216.Name = "MenuItem216"
        Me.MenuItem216.Size = New System.Drawing.Size(253, 22)
        Me.MenuItem216.Text = "สวัสดิการเงินกู้ซื้อรถยนต์ "
        Me.MenuItem216.Visible = False
        '
        'MenuItem220
        '
        Me.MenuItem220.Image = CType(resources.GetObject("MenuItem220.Image"), System.Drawing.Image)
        Me.MenuItem220.Name = "MenuItem220"
        Me.MenuItem220.Size = New System.Drawing.Size(253, 22)
        Me.MenuItem220.Text = "ประมวลผลเงินกู้"
        Me.MenuItem220.Visible = False
        '
        'MenuItem243
        '
        Me.MenuItem243.Name = "MenuItem243"
        Me.MenuItem243.Size = New System.Drawing.Size(250, 6)
        Me.MenuItem243.Visible = False
        '
        'MenuItem253
        '
        Me.MenuItem253.Image = CType(resources.GetObject("MenuItem253.Image"), System.Drawing.Image)
        Me.MenuItem253.Name = "MenuItem253"
        Me.MenuItem253.Size = New System.Drawing.Size(253, 22)
        Me.MenuItem253.Text = "Import รายการสินค้าสูญหาย"
        Me.MenuItem253.Visible = False
        '
        'MenuItem278
        '
        Me.MenuItem278.Image = CType(resources.GetObject("MenuItem278.Image"), System.Drawing.Image)
        Me.MenuItem278.Name = "MenuItem278"
        Me.MenuItem278.Size = New System.Drawing.Size(253, 22)
        Me.MenuItem278.Text = "Update สถานะการจ่ายเงิน"
        Me.MenuItem278.Visible = False
        '
        'MenuItem244
        '
        Me.MenuItem244.Image = CType(resources.GetObject("MenuItem244.Image"), System.Drawing.Image)
        Me.MenuItem244.Name = "MenuItem244"
        Me.MenuItem244.Size = New System.Drawing.Size(253, 22)
        Me.MenuItem244.Text = "บันทึกสินค้าสูญหาย"
        Me.MenuItem244.Visible = False
        '
        'MenuItem272
        '
        Me.MenuItem272.Image = CType(resources.GetObject("MenuItem272.Image"), System.Drawing.Image)
        Me.MenuItem272.Name = "MenuItem272"
        Me.MenuItem272.Size = New System.Drawing.Size(253, 22)
        Me.MenuItem272.Text = "บันทึกสินค้าสุญหาย (พนักงานลาออก)"
        Me.MenuItem272.Visible = False
        '
        'MenuItem246
        '
        Me.MenuItem246.Image = CType(resources.GetObject("MenuItem246.Image"), System.Drawing.Image)
        Me.MenuItem246.Name = "MenuItem246"
        Me.MenuItem246.Size = New System.Drawing.Size(253, 22)
        Me.MenuItem246.Text = "บันทึกเงินค้ำประกัน"
        Me.MenuItem246.Visible = False
        '
        'MenuItem273
        '
        Me.MenuItem273.Image = CType(resources.GetObject("MenuItem273.Image"), System.Drawing.Image)
        Me.MenuItem273.Name = "MenuItem273"
        Me.MenuItem273.Size = New System.Drawing.Size(253, 22)
        Me.MenuItem273.Text = "บันทึกเงินค้ำประกัน (พนักงานลาออก)"
        Me.MenuItem273.Visible = False
        '
        'MenuItem256
        '
        Me.MenuItem256.Image = CType(resources.GetObject("MenuItem256.Image"), System.Drawing.Image)
        Me.MenuItem256.Name = "MenuItem256"
        Me.MenuItem256.Size = New System.Drawing.Size(253, 22)
        Me.MenuItem256.Text = "Import รายการได้ / รายการหัก / OT"
        Me.MenuItem256.Visible = False
        '
        'MenuItem251
        '
        Me.MenuItem251.Image = CType(resources.GetObject("MenuItem251.Image"), System.Drawing.Image)
        Me.MenuItem251.Name = "MenuItem251"
        Me.MenuItem251.Size = New System.Drawing.Size(253, 22)
        Me.MenuItem251.Text = "คำนวณค่าล่วงเวลา โอนค่าล่วงเวลา"
        Me.MenuItem251.Visible = False
        '
        'MenuItem252
        '
        Me.MenuItem252.Image = CType(resources.GetObject("MenuItem252.Image"), System.Drawing.Image)
        Me.MenuItem252.Name = "MenuItem252"
        Me.MenuItem252.Size = New System.Drawing.Size(253, 22)
        Me.MenuItem252.Text = "โอนค่าสินค้าสุญหาย และเงินค้ำประกัน"
        Me.MenuItem252.Visible = False
        '
        'MenuItem254
        '
        Me.MenuItem254.Image = CType(resources.GetObject("MenuItem254.Image"), System.Drawing.Image)
        Me.MenuItem254.Name = "MenuItem254"
        Me.MenuItem254.Size = New System.Drawing.Size(253, 22)
        Me.MenuItem254.Text = "Export ข้อมูลพนักงาน"
        Me.MenuItem254.Visible = False
        '
        'MenuItem255
        '
        Me.MenuItem255.Name = "MenuItem255"
        Me.MenuItem255.Size = New System.Drawing.Size(250, 6)
        Me.MenuItem255.Visible = False
        '
        'MenuItem245
        '
        Me.MenuItem245.Name = "MenuItem245"
        Me.MenuItem245.Size = New System.Drawing.Size(250, 6)
        Me.MenuItem245.Visible = False
        '
        'MenuItem248
        '
        Me.MenuItem248.Image = CType(resources.GetObject("MenuItem248.Image"), System.Drawing.Image)
        Me.MenuItem248.Name = "MenuItem248"
        Me.MenuItem248.Size = New System.Drawing.Size(253, 22)
        Me.MenuItem248.Text = "ประวัติการเข้าหอพัก"
        Me.MenuItem248.Visible = False
        '
        'MenuItem250
        '
        Me.MenuItem250.Image = CType(resources.GetObject("MenuItem250.Image"), System.Drawing.Image)
        Me.MenuItem250.Name = "MenuItem250"
        Me.MenuItem250.Size = New System.Drawing.Size(253, 22)
        Me.MenuItem250.Text = "คำนวณค่าหอพัก"
        Me.MenuItem250.Visible = False
        '
        'MenuItem249
        '
        Me.MenuItem249.Name = "MenuItem249"
        Me.MenuItem249.Size = New System.Drawing.Size(250, 6)
        Me.MenuItem249.Visible = False
        '
        'MenuItem279
        '
        Me.MenuItem279.Image = CType(resources.GetObject("MenuItem279.Image"), System.Drawing.Image)
        Me.MenuItem279.Name = "MenuItem279"
        Me.MenuItem279.Size = New System.Drawing.Size(253, 22)
        Me.MenuItem279.Text = "บันทึกจำนวนเงินสุงสุด (MaxSalary)"
        Me.MenuItem279.Visible = False
        '
        'MenuItem356
        '
        Me.MenuItem356.Image = CType(resources.GetObject("MenuItem356.Image"), System.Drawing.Image)
        Me.MenuItem356.Name = "MenuItem356"
        Me.MenuItem356.Size = New System.Drawing.Size(253, 22)
        Me.MenuItem356.Text = "เปลี่ยนบริษัทการทำงาน"
        '
        'MenuItem89
        '
        Me.MenuItem89.Image = CType(resources.GetObject("MenuItem89.Image"), System.Drawing.Image)
        Me.MenuItem89.Name = "MenuItem89"
        Me.MenuItem89.Size = New System.Drawing.Size(253, 22)
        Me.MenuItem89.Text = "จบการทำงาน"
        '
        'MenuItem205
        '
        Me.MenuItem205.Name = "MenuItem205"
        Me.MenuItem205.Size = New System.Drawing.Size(250, 6)
        Me.MenuItem205.Visible = False
        '
        'MenuItem67
        '
        Me.MenuItem67.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.MenuItem271, Me.MenuItem310, Me.MenuItem68, Me.MenuItem324, Me.MenuItem52, Me.MenuItem202, Me.MenuItem388, Me.MenuItem69, Me.MenuItem288, Me.MenuItem290, Me.MenuItem289, Me.MenuItem66, Me.MenuItem70, Me.MenuItem164, Me.MenuItem71, Me.MenuItem72, Me.MenuItem419, Me.MenuItem193, Me.ProcessToolStripMenuItem, Me.TestPayrollReportToolStripMenuItem, Me.TestSlipNewVersionToolStripMenuItem})
        Me.MenuItem67.Name = "MenuItem67"
        Me.MenuItem67.Size = New System.Drawing.Size(83, 20)
        Me.MenuItem67.Text = "การประมวลผล"
        '
        'MenuItem271
        '
        Me.MenuItem271.Image = CType(resources.GetObject("MenuItem271.Image"), System.Drawing.Image)
        Me.MenuItem271.Name = "MenuItem271"
        Me.MenuItem271.Size = New System.Drawing.Size(330, 22)
        Me.MenuItem271.Text = "Import ข้อมูลก่อนการประมวลผล (.csv)"
        '
        'MenuItem310
        '
        Me.MenuItem310.Image = CType(resources.GetObject("MenuItem310.Image"), System.Drawing.Image)
        Me.MenuItem310.Name = "MenuItem310"
        Me.MenuItem310.Size = New System.Drawing.Size(330, 22)
        Me.MenuItem310.Text = "Import ข้อมูลก่อนการประมวลผล (XML)"
        '
        'MenuItem68
        '
        Me.MenuItem68.Image = CType(resources.GetObject("MenuItem68.Image"), System.Drawing.Image)
        Me.MenuItem68.Name = "MenuItem68"
        Me.MenuItem68.Size = New System.Drawing.Size(330, 22)
        Me.MenuItem68.Text = "ข้อมูลจากระบบเวลา "
        '
        'MenuItem324
        '
        Me.MenuItem324.Image = CType(resources.GetObject("MenuItem324.Image"), System.Drawing.Image)
        Me.MenuItem324.Name = "MenuItem324"
        Me.MenuItem324.Size = New System.Drawing.Size(330, 22)
        Me.MenuItem324.Text = "คำนวณเงินได้(อัตราแรง)"
        Me.MenuItem324.Visible = False
        '
        'MenuItem52
        '
        Me.MenuItem52.Name = "MenuItem52"
        Me.MenuItem52.Size = New System.Drawing.Size(327, 6)
        '
        'MenuItem202
        '
        Me.MenuItem202.Image = CType(resources.GetObject("MenuItem202.Image"), System.Drawing.Image)
        Me.MenuItem202.Name = "MenuItem202"
        Me.MenuItem202.Size = New System.Drawing.Size(330, 22)
        Me.MenuItem202.Text = "บันทึกการทำโอที"
        Me.MenuItem202.Visible = False
        '
        'MenuItem388
        '
        Me.MenuItem388.Image = My.Resources.Resources._46
        Me.MenuItem388.Name = "MenuItem388"
        Me.MenuItem388.Size = New System.Drawing.Size(330, 22)
        Me.MenuItem388.Text = "ตรวจสอบเงินค้างชำระสำหรับพนักงานลาออกระหว่างงวด"
        Me.MenuItem388.Visible = False
        '
        'MenuItem69
        '
        Me.MenuItem69.Image = CType(resources.GetObject("MenuItem69.Image"), System.Drawing.Image)
        Me.MenuItem69.Name = "MenuItem69"
        Me.MenuItem69.Size = New System.Drawing.Size(330, 22)
        Me.MenuItem69.Text = "ประมวลผล"
        '
        'MenuItem288
        '
        Me.MenuItem288.Name = "MenuItem288"
        Me.MenuItem288.Size = New System.Drawing.Size(327, 6)
        '
        'MenuItem290
        '
        Me.MenuItem290.Image = CType(resources.GetObject("MenuItem290.Image"), System.Drawing.Image)
        Me.MenuItem290.Name = "MenuItem290"
        Me.MenuItem290.Size = New System.Drawing.Size(330, 22)
        Me.MenuItem290.Text = "ตรวจสอบข้อมูลหลังการประมวลผล (แยกตามพนักงาน)"
        '
        'MenuItem289
        '
        Me.MenuItem289.Image = CType(resources.GetObject("MenuItem289.Image"), System.Drawing.Image)
        Me.MenuItem289.Name = "MenuItem289"
        Me.MenuItem289.Size = New System.Drawing.Size(330, 22)
        Me.MenuItem289.Text = "ตรวจสอบข้อมูลหลังการประมวลผล (แยกตามปี/เดือน/งวด)"
        '
        'MenuItem66
        '
        Me.MenuItem66.Name = "MenuItem66"
        Me.MenuItem66.Size = New System.Drawing.Size(327, 6)
        '
        'MenuItem70
        '
        Me.MenuItem70.Image = CType(resources.GetObject("MenuItem70.Image"), System.Drawing.Image)
        Me.MenuItem70.Name = "MenuItem70"
        Me.MenuItem70.Size = New System.Drawing.Size(330, 22)
        Me.MenuItem70.Text = "ยกเลิกการประมวลผล"
        '
        'MenuItem164
        '
        Me.MenuItem164.Name = "MenuItem164"
        Me.MenuItem164.Size = New System.Drawing.Size(327, 6)
        '
        'MenuItem71
        '
        Me.MenuItem71.Image = CType(resources.GetObject("MenuItem71.Image"), System.Drawing.Image)
        Me.MenuItem71.Name = "MenuItem71"
        Me.MenuItem71.Size = New System.Drawing.Size(330, 22)
        Me.MenuItem71.Text = "ปิดสิ้นเดือน"
        '
        'MenuItem72
        '
        Me.MenuItem72.Image = CType(resources.GetObject("MenuItem72.Image"), System.Drawing.Image)
        Me.MenuItem72.Name = "MenuItem72"
        Me.MenuItem72.Size = New System.Drawing.Size(330, 22)
        Me.MenuItem72.Text = "ปิดสิ้นปี"
        '
        'MenuItem419
        '
        Me.MenuItem419.Image = CType(resources.GetObject("MenuItem419.Image"), System.Drawing.Image)
        Me.MenuItem419.Name = "MenuItem419"
        Me.MenuItem419.Size = New System.Drawing.Size(330, 22)
        Me.MenuItem419.Text = "ปิดงวดเงินพิเศษ_telnorex"
        Me.MenuItem419.Visible = False
        '
        'MenuItem193
        '
        Me.MenuItem193.Name = "MenuItem193"
        Me.MenuItem193.Size = New System.Drawing.Size(327, 6)
        Me.MenuItem193.Visible = False
        '
        'ProcessToolStripMenuItem
        '
        Me.ProcessToolStripMenuItem.Name = "ProcessToolStripMenuItem"
        Me.ProcessToolStripMenuItem.Size = New System.Drawing.Size(330, 22)
        Me.ProcessToolStripMenuItem.Text = "Process"
        Me.ProcessToolStripMenuItem.Visible = False
        '
        'TestPayrollReportToolStripMenuItem
        '
        Me.TestPayrollReportToolStripMenuItem.Name = "TestPayrollReportToolStripMenuItem"
        Me.TestPayrollReportToolStripMenuItem.Size = New System.Drawing.Size(330, 22)
        Me.TestPayrollReportToolStripMenuItem.Text = "TestSlipNewVersion"
        Me.TestPayrollReportToolStripMenuItem.Visible = False
        '
        'TestSlipNewVersionToolStripMenuItem
        '
        Me.TestSlipNewVersionToolStripMenuItem.Name = "TestSlipNewVersionToolStripMenuItem"
        Me.TestSlipNewVersionToolStripMenuItem.Size = New System.Drawing.Size(330, 22)
        Me.TestSlipNewVersionToolStripMenuItem.Text = "PayrollReportNewVersion"
        Me.TestSlipNewVersionToolStripMenuItem.Visible = False
        '
        'MenuItem5
        '
        Me.MenuItem5.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.MenuItem198, Me.MenuItem184, Me.MenuItem130, Me.MenuItem181, Me.MenuItem170, Me.MenuItem118, Me.MenuItem27, Me.MenuItem26, Me.MenuItem51, Me.MenuItem346, Me.MenuItem347, Me.MenuItem348, Me.MenuItem372, Me.MenuItem371, Me.MenuItem297, Me.MenuItem325, Me.MenuItem343, Me.MenuItem305, Me.MenuItem304, Me.MenuItem53, Me.MenuItem296, Me.MenuItem169, Me.MenuItem391, Me.MenuItem298, Me.MenuItem329, Me.MenuItem331, Me.MenuItem284, Me.MenuItem379, Me.MenuItem429, Me.MenuItem287, Me.MenuItem286, Me.MenuItem141, Me.MenuItem285, Me.MenuItem307, Me.MenuItem308, Me.MenuItem102, Me.MenuItem99, Me.MenuItem100, Me.MenuItem101, Me.MenuItem268, Me.MenuItem269, Me.MenuItem186, Me.MenuItem28, Me.MenuItem131, Me.MenuItem363, Me.MenuItem172, Me.MenuItem54, Me.MenuItem166, Me.MenuItem168, Me.MenuItem173, Me.MenuItem174, Me.MenuItem355, Me.MenuItem114, Me.MenuItem35, Me.MenuItem31, Me.MenuItem42, Me.MenuItem45, Me.MenuItem73, Me.MenuItem167, Me.MenuItem159, Me.MenuItem360, Me.MenuItem34, Me.MenuItem113, Me.MenuItem121, Me.MenuItem81, Me.MenuItem30, Me.MenuItem295, Me.MenuItem319, Me.MenuItem86, Me.MenuItem236, Me.MenuItem281, Me.MenuItem258, Me.MenuItem262, Me.MenuItem257, Me.MenuItem241, Me.MenuItem212, Me.MenuItem237, Me.MenuItem199, Me.MenuItem143, Me.MenuItem135, Me.MenuItem185})
        Me.MenuItem5.Name = "MenuItem5"
        Me.MenuItem5.Size = New System.Drawing.Size(52, 20)
        Me.MenuItem5.Text = "รายงาน"
        '
        'MenuItem198
        '
        Me.MenuItem198.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.MenuItem24, Me.MenuItem171, Me.MenuItem192, Me.MenuItem418})
        Me.MenuItem198.Image = CType(resources.GetObject("MenuItem198.Image"), System.Drawing.Image)
        Me.MenuItem198.Name = "MenuItem198"
        Me.MenuItem198.Size = New System.Drawing.Size(367, 22)
        Me.MenuItem198.Text = "รายงานบันทึกรายได้ / รายหัก "
        '
        'MenuItem24
        '
        Me.MenuItem24.Image = CType(resources.GetObject("MenuItem24.Image"), System.Drawing.Image)
        Me.MenuItem24.Name = "MenuItem24"
        Me.MenuItem24.Size = New System.Drawing.Size(367, 22)
        Me.MenuItem24.Text = "รายงานรายได้ / รายหัก (ก่อนประมวลผล)"
        '
        'MenuItem171
        '
        Me.MenuItem171.Image = CType(resources.GetObject("MenuItem171.Image"), System.Drawing.Image)
        Me.MenuItem171.Name = "MenuItem171"
        Me.MenuItem171.Size = New System.Drawing.Size(367, 22)
        Me.MenuItem171.Text = "รายงานรายได้ / รายหัก แต่ละรายการ (ก่อนประมวลผล)"
        '
        'MenuItem192
        '
        Me.MenuItem192.Image = CType(resources.GetObject("MenuItem192.Image"), System.Drawing.Image)
        Me.MenuItem192.Name = "MenuItem192"
        Me.MenuItem192.Size = New System.Drawing.Size(367, 22)
        Me.MenuItem192.Text = "รายงานรายได้ / รายหักประจำ (ก่อนการประมวลผล)"
        '
        'MenuItem418
        '
        Me.MenuItem418.Name = "MenuItem418"
        Me.MenuItem418.Size = New System.Drawing.Size(367, 22)
        Me.MenuItem418.Text = "รายงานรายได้ / รายหักประจำ แยกตามรายการ(ก่อนการประมวลผล)"
        Me.MenuItem418.Visible = False
        '
        'MenuItem184
        '
        Me.MenuItem184.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.MenuItem25, Me.MenuItem124, Me.MenuItem127})
        Me.MenuItem184.Image = CType(resources.GetObject("MenuItem184.Image"), System.Drawing.Image)
        Me.MenuItem184.Name = "MenuItem184"
        Me.MenuItem184.Size = New System.Drawing.Size(367, 22)
        Me.MenuItem184.Text = "รายงานข้อมูลก่อนประมวลผล"
        '
        'MenuItem25
        '
        Me.MenuItem25.Image = CType(resources.GetObject("MenuItem25.Image"), System.Drawing.Image)
        Me.MenuItem25.Name = "MenuItem25"
        Me.MenuItem25.Size = New System.Drawing.Size(298, 22)
        Me.MenuItem25.Text = "รายงานตรวจสอบข้อมูลก่อนประมวลผล (1 บรรทัด)"
        '
        'MenuItem124
        '
        Me.MenuItem124.Image = CType(resources.GetObject("MenuItem124.Image"), System.Drawing.Image)
        Me.MenuItem124.Name = "MenuItem124"
        Me.MenuItem124.Size = New System.Drawing.Size(298, 22)
        Me.MenuItem124.Text = "รายงานตรวจสอบข้อมูลก่อนประมวลผล"
        '
        'MenuItem127
        '
        Me.MenuItem127.Image = CType(resources.GetObject("MenuItem127.Image"), System.Drawing.Image)
        Me.MenuItem127.Name = "MenuItem127"
        Me.MenuItem127.Size = New System.Drawing.Size(298, 22)
        Me.MenuItem127.Text = "รายงานตรวจสอบข้อมูลก่อนประมวลผล (จำนวนเงิน)"
        '
        'MenuItem130
        '
        Me.MenuItem130.Image = CType(resources.GetObject("MenuItem130.Image"), System.Drawing.Image)
        Me.MenuItem130.Name = "MenuItem130"
        Me.MenuItem130.Size = New System.Drawing.Size(367, 22)
        Me.MenuItem130.Text = "รายงานตรวจสอบข้อมูลเงินเดือน"
        '
        'MenuItem181
        '
        Me.MenuItem181.Image = CType(resources.GetObject("MenuItem181.Image"), System.Drawing.Image)
        Me.MenuItem181.Name = "MenuItem181"
        Me.MenuItem181.Size = New System.Drawing.Size(367, 22)
        Me.MenuItem181.Text = "Monthly Overtime Budget Comparison"
        Me.MenuItem181.Visible = False
        '
        'MenuItem170
        '
        Me.MenuItem170.Image = CType(resources.GetObject("MenuItem170.Image"), System.Drawing.Image)
        Me.MenuItem170.Name = "MenuItem170"
        Me.MenuItem170.Size = New System.Drawing.Size(367, 22)
        Me.MenuItem170.Text = "รายงานประวัติการปรับรายได้/รายหักประจำ"
        '
        'MenuItem118
        '
        Me.MenuItem118.Name = "MenuItem118"
        Me.MenuItem118.Size = New System.Drawing.Size(364, 6)
        '
        'MenuItem27
        '
        Me.MenuItem27.Image = CType(resources.GetObject("MenuItem27.Image"), System.Drawing.Image)
        Me.MenuItem27.Name = "MenuItem27"
        Me.MenuItem27.Size = New System.Drawing.Size(367, 22)
        Me.MenuItem27.Text = "รายงานสลิปเงินเดือน"
        '
        'MenuItem26
        '
        Me.MenuItem26.Image = CType(resources.GetObject("MenuItem26.Image"), System.Drawing.Image)
        Me.MenuItem26.Name = "MenuItem26"
        Me.MenuItem26.Size = New System.Drawing.Size(367, 22)
        Me.MenuItem26.Text = "รายงานการจ่ายเงินเดือน"
        '
        'MenuItem51
        '
        Me.MenuItem51.Image = CType(resources.GetObject("MenuItem51.Image"), System.Drawing.Image)
        Me.MenuItem51.Name = "MenuItem51"
        Me.MenuItem51.Size = New System.Drawing.Size(367, 22)
        Me.MenuItem51.Text = "รายงานการจ่ายเงินเดือนสร้างเอง"
        '
        'MenuItem346
        '
        Me.MenuItem346.Image = CType(resources.GetObject("MenuItem346.Image"), System.Drawing.Image)
        Me.MenuItem346.Name = "MenuItem346"
        Me.MenuItem346.Size = New System.Drawing.Size(367, 22)
        Me.MenuItem346.Text = "รายงานการจ่ายเงินเดือนสร้างเองแยกตามฝ่าย(pelveria)"
        Me.MenuItem346.Visible = False
        '
        'MenuItem347
        '
        Me.MenuItem347.Image = CType(resources.GetObject("MenuItem347.Image"), System.Drawing.Image)
        Me.MenuItem347.Name = "MenuItem347"
        Me.MenuItem347.Size = New System.Drawing.Size(367, 22)
        Me.MenuItem347.Text = "รายงานการจ่ายเงินเดือนสร้างเองแยกตามแผนก(pelveria)"
        Me.MenuItem347.Visible = False
        '
        'MenuItem348
        '
        Me.MenuItem348.Image = CType(resources.GetObject("MenuItem348.Image"), System.Drawing.Image)
        Me.MenuItem348.Name = "MenuItem348"
        Me.MenuItem348.Size = New System.Drawing.Size(367, 22)
        Me.MenuItem348.Text = "รายงานการจ่ายเงินเดือนสร้างเองแยกตามรหัส(pelveria)"
        Me.MenuItem348.Visible = False
        '
        'MenuItem372
        '
        Me.MenuItem372.Image = My.Resources.Resources._1352949949_Report
        Me.MenuItem372.Name = "MenuItem372"
        Me.MenuItem372.Size = New System.Drawing.Size(367, 22)
        Me.MenuItem372.Text = "รายงานการจ่ายโบนัส (pelveria)"
        Me.MenuItem372.Visible = False
        '
        'MenuItem371
        '
        Me.MenuItem371.Image = My.Resources.Resources._1352949949_Report
        Me.MenuItem371.Name = "MenuItem371"
        Me.MenuItem371.Size = New System.Drawing.Size(367, 22)
        Me.MenuItem371.Text = "รายงานประวัติการจ่ายโบนัส (pelveria)"
        Me.MenuItem371.Visible = False
        '
        'MenuItem297
        '
        Me.MenuItem297.Image = CType(resources.GetObject("MenuItem297.Image"), System.Drawing.Image)
        Me.MenuItem297.Name = "MenuItem297"
        Me.MenuItem297.Size = New System.Drawing.Size(367, 22)
        Me.MenuItem297.Text = "รายงานการจ่ายเงินเดือนสร้างเองแบบใหม่"
        Me.MenuItem297.Visible = False
        '
        'MenuItem325
        '
        Me.MenuItem325.Image = CType(resources.GetObject("MenuItem325.Image"), System.Drawing.Image)
        Me.MenuItem325.Name = "MenuItem325"
        Me.MenuItem325.Size = New System.Drawing.Size(367, 22)
        Me.MenuItem325.Text = "รายงานการจ่ายเงินเดือนสร้างเองรวมทุกบริษัท"
        Me.MenuItem325.Visible = False
        '
        'MenuItem343
        '
        Me.MenuItem343.Image = CType(resources.GetObject("MenuItem343.Image"), System.Drawing.Image)
        Me.MenuItem343.Name = "MenuItem343"
        Me.MenuItem343.Size = New System.Drawing.Size(367, 22)
        Me.MenuItem343.Text = "รายงานการจ่ายเงินเดือนสร้างเองเรียกรวมงวด"
        Me.MenuItem343.Visible = False
        '
        'MenuItem305
        '
        Me.MenuItem305.Image = CType(resources.GetObject("MenuItem305.Image"), System.Drawing.Image)
        Me.MenuItem305.Name = "MenuItem305"
        Me.MenuItem305.Size = New System.Drawing.Size(367, 22)
        Me.MenuItem305.Text = "รายงานการจ่ายเงินเดือนสร้างเองสรุป(Gen)"
        Me.MenuItem305.Visible = False
        '
        'MenuItem304
        '
        Me.MenuItem304.Image = CType(resources.GetObject("MenuItem304.Image"), System.Drawing.Image)
        Me.MenuItem304.Name = "MenuItem304"
        Me.MenuItem304.Size = New System.Drawing.Size(367, 22)
        Me.MenuItem304.Text = "รายงานการจ่ายเงินเดือนสร้างเองสรุปรายเดือน(Gen)"
        Me.MenuItem304.Visible = False
        '
        'MenuItem53
        '
        Me.MenuItem53.Image = CType(resources.GetObject("MenuItem53.Image"), System.Drawing.Image)
        Me.MenuItem53.Name = "MenuItem53"
        Me.MenuItem53.Size = New System.Drawing.Size(367, 22)
        Me.MenuItem53.Text = "รายงานสลิปเงินเดือนสร้างเอง"
        '
        'MenuItem296
        '
        Me.MenuItem296.Image = CType(resources.GetObject("MenuItem296.Image"), System.Drawing.Image)
        Me.MenuItem296.Name = "MenuItem296"
        Me.MenuItem296.Size = New System.Drawing.Size(367, 22)
        Me.MenuItem296.Text = "รายงานสลิปเงินเดือนสร้างเองแบบใหม่"
        '
        'MenuItem169
        '
        Me.MenuItem169.Image = CType(resources.GetObject("MenuItem169.Image"), System.Drawing.Image)
        Me.MenuItem169.Name = "MenuItem169"
        Me.MenuItem169.Size = New System.Drawing.Size(367, 22)
        Me.MenuItem169.Text = "รายงานการจ่ายเงินเดือน สร้างเอง (โครงสร้างตามเดือนที่จ่าย)"
        '
        'MenuItem391
        '
        Me.MenuItem391.Image = My.Resources.Resources._1352949949_Report
        Me.MenuItem391.Name = "MenuItem391"
        Me.MenuItem391.Size = New System.Drawing.Size(367, 22)
        Me.MenuItem391.Text = "รายงานสลิปภาษาอื่นๆ"
        Me.MenuItem391.Visible = False
        '
        'MenuItem298
        '
        Me.MenuItem298.Image = CType(resources.GetObject("MenuItem298.Image"), System.Drawing.Image)
        Me.MenuItem298.Name = "MenuItem298"
        Me.MenuItem298.Size = New System.Drawing.Size(367, 22)
        Me.MenuItem298.Text = "รายงานสรุปเปอร์เซ็นต์ค่าล่วงเวลาและค่าทำงานวันหยุดตามหน่วยงาน"
        Me.MenuItem298.Visible = False
        '
        'MenuItem329
        '
        Me.MenuItem329.Image = CType(resources.GetObject("MenuItem329.Image"), System.Drawing.Image)
        Me.MenuItem329.Name = "MenuItem329"
        Me.MenuItem329.Size = New System.Drawing.Size(367, 22)
        Me.MenuItem329.Text = "รายงาน CostCenter"
        Me.MenuItem329.Visible = False
        '
        'MenuItem331
        '
        Me.MenuItem331.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.MenuItem332, Me.MenuItem335, Me.MenuItem338})
        Me.MenuItem331.Image = CType(resources.GetObject("MenuItem331.Image"), System.Drawing.Image)
        Me.MenuItem331.Name = "MenuItem331"
        Me.MenuItem331.Size = New System.Drawing.Size(367, 22)
        Me.MenuItem331.Text = "รายงานเงินกู้ (Brivino)"
        Me.MenuItem331.Visible = False
        '
        'MenuItem332
        '
        Me.MenuItem332.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.MenuItem333, Me.MenuItem334})
        Me.MenuItem332.Image = CType(resources.GetObject("MenuItem332.Image"), System.Drawing.Image)
        Me.MenuItem332.Name = "MenuItem332"
        Me.MenuItem332.Size = New System.Drawing.Size(201, 22)
        Me.MenuItem332.Text = "เงินกู้ธนาคารอาคารสงเคราะห์"
        '
        'MenuItem333
        '
        Me.MenuItem333.Image = CType(resources.GetObject("MenuItem333.Image"), System.Drawing.Image)
        Me.MenuItem333.Name = "MenuItem333"
        Me.MenuItem333.Size = New System.Drawing.Size(220, 22)
        Me.MenuItem333.Text = "รายงานนำส่งธนาคาร(ธอส)"
        '
        'MenuItem334
        '
        Me.MenuItem334.Image = CType(resources.GetObject("MenuItem334.Image"), System.Drawing.Image)
        Me.MenuItem334.Name = "MenuItem334"
        Me.MenuItem334.Size = New System.Drawing.Size(220, 22)
        Me.MenuItem334.Text = "รายงานส่งแผนกบัญชี(ธอส) (A4)"
        '
        'MenuItem335
        '
        Me.MenuItem335.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.MenuItem336, Me.MenuItem337})
        Me.MenuItem335.Image = CType(resources.GetObject("MenuItem335.Image"), System.Drawing.Image)
        Me.MenuItem335.Name = "MenuItem335"
        Me.MenuItem335.Size = New System.Drawing.Size(201, 22)
        Me.MenuItem335.Text = "เงินกู้ธนาคารออมสิน"
        '
        'MenuItem336
        '
        Me.MenuItem336.Image = CType(resources.GetObject("MenuItem336.Image"), System.Drawing.Image)
        Me.MenuItem336.Name = "MenuItem336"
        Me.MenuItem336.Size = New System.Drawing.Size(234, 22)
        Me.MenuItem336.Text = "รายงานนำส่งธนาคาร(ออมสิน)"
        '
        'MenuItem337
        '
        Me.MenuItem337.Image = CType(resources.GetObject("MenuItem337.Image"), System.Drawing.Image)
        Me.MenuItem337.Name = "MenuItem337"
        Me.MenuItem337.Size = New System.Drawing.Size(234, 22)
        Me.MenuItem337.Text = "รายงานส่งแผนกบัญชี(ออมสิน) (A4)"
        '
        'MenuItem338
        '
        Me.MenuItem338.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.MenuItem339})
        Me.MenuItem338.Image = CType(resources.GetObject("MenuItem338.Image"), System.Drawing.Image)
        Me.MenuItem338.Name = "MenuItem338"
        Me.MenuItem338.Size = New System.Drawing.Size(201, 22)
        Me.MenuItem338.Text = "เงินกู้บริษัท"
        '
        'MenuItem339
        '
        Me.MenuItem339.Image = CType(resources.GetObject("MenuItem339.Image"), System.Drawing.Image)
        Me.MenuItem339.Name = "MenuItem339"
        Me.MenuItem339.Size = New System.Drawing.Size(281, 22)
        Me.MenuItem339.Text = "รายงานหักยอดเงินกู้ของพนักงานแต่ละคน (A4)"
        '
        'MenuItem284
        '
        Me.MenuItem284.Image = CType(resources.GetObject("MenuItem284.Image"), System.Drawing.Image)
        Me.MenuItem284.Name = "MenuItem284"
        Me.MenuItem284.Size = New System.Drawing.Size(367, 22)
        Me.MenuItem284.Text = "รายงานเปรียบเทียบค่าแรงต่อเดือน"
        Me.MenuItem284.Visible = False
        '
        'MenuItem379
        '
        Me.MenuItem379.Image = My.Resources.Resources._1352949949_Report
        Me.MenuItem379.Name = "MenuItem379"
        Me.MenuItem379.Size = New System.Drawing.Size(367, 22)
        Me.MenuItem379.Text = "รายงานจดหมายแจ้งโบนัส และการปรับเงินเดือน"
        Me.MenuItem379.Visible = False
        '
        'MenuItem429
        '
        Me.MenuItem429.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.MenuItem430, Me.MenuItem431, Me.MenuItem432, Me.MenuItem433, Me.MenuItem434, Me.MenuItem435})
        Me.MenuItem429.Image = My.Resources.Resources._1352949949_Report
        Me.MenuItem429.Name = "MenuItem429"
        Me.MenuItem429.Size = New System.Drawing.Size(367, 22)
        Me.MenuItem429.Text = "Reconciliation Report"
        Me.MenuItem429.Visible = False
        '
        'MenuItem430
        '
        Me.MenuItem430.Image = My.Resources.Resources._1352949949_Report
        Me.MenuItem430.Name = "MenuItem430"
        Me.MenuItem430.Size = New System.Drawing.Size(329, 22)
        Me.MenuItem430.Text = "Resignation and Leave Detail / No SS Income"
        '
        'MenuItem431
        '
        Me.MenuItem431.Image = My.Resources.Resources._1352949949_Report
        Me.MenuItem431.Name = "MenuItem431"
        Me.MenuItem431.Size = New System.Drawing.Size(329, 22)
        Me.MenuItem431.Text = "Tax Allowance Reconciliation"
        '
        'MenuItem432
        '
        Me.MenuItem432.Image = My.Resources.Resources._1352949949_Report
        Me.MenuItem432.Name = "MenuItem432"
        Me.MenuItem432.Size = New System.Drawing.Size(329, 22)
        Me.MenuItem432.Text = "Bank Reconciliation"
        '
        'MenuItem433
        '
        Me.MenuItem433.Image = My.Resources.Resources._1352949949_Report
        Me.MenuItem433.Name = "MenuItem433"
        Me.MenuItem433.Size = New System.Drawing.Size(329, 22)
        Me.MenuItem433.Text = "Zero/Negative Net Pay Reconciliation"
        '
        'MenuItem434
        '
        Me.MenuItem434.Image = My.Resources.Resources._1352949949_Report
        Me.MenuItem434.Name = "MenuItem434"
        Me.MenuItem434.Size = New System.Drawing.Size(329, 22)
        Me.MenuItem434.Text = "Payroll Reconciliation Report Fix and Non Fix"
        '
        'MenuItem435
        '
        Me.MenuItem435.Image = My.Resources.Resources._1352949949_Report
        Me.MenuItem435.Name = "MenuItem435"
        Me.MenuItem435.Size = New System.Drawing.Size(329, 22)
        Me.MenuItem435.Text = "Provident Fund Rate and SSF Rate Reconciliation"
        '
        'MenuItem287
        '
        Me.MenuItem287.Name = "MenuItem287"
        Me.MenuItem287.Size = New System.Drawing.Size(364, 6)
        Me.MenuItem287.Visible = False
        '
        'MenuItem286
        '
        Me.MenuItem286.Image = CType(resources.GetObject("MenuItem286.Image"), System.Drawing.Image)
        Me.MenuItem286.Name = "MenuItem286"
        Me.MenuItem286.Size = New System.Drawing.Size(367, 22)
        Me.MenuItem286.Text = "รายงานแสดงรายได้อื่นๆ "
        Me.MenuItem286.Visible = False
        '
        'MenuItem141
        '
        Me.MenuItem141.Image = CType(resources.GetObject("MenuItem141.Image"), System.Drawing.Image)
        Me.MenuItem141.Name = "MenuItem141"
        Me.MenuItem141.Size = New System.Drawing.Size(367, 22)
        Me.MenuItem141.Text = "รายงานการจ่ายเงินเดือนสร้างเอง (พิเศษ)"
        Me.MenuItem141.Visible = False
        '
        'MenuItem285
        '
        Me.MenuItem285.Image = CType(resources.GetObject("MenuItem285.Image"), System.Drawing.Image)
        Me.MenuItem285.Name = "MenuItem285"
        Me.MenuItem285.Size = New System.Drawing.Size(367, 22)
        Me.MenuItem285.Text = "รายงานเปรียบเทียบค่าแรงต่อปี"
        Me.MenuItem285.Visible = False
        '
        'MenuItem307
        '
        Me.MenuItem307.Image = CType(resources.GetObject("MenuItem307.Image"), System.Drawing.Image)
        Me.MenuItem307.Name = "MenuItem307"
        Me.MenuItem307.Size = New System.Drawing.Size(367, 22)
        Me.MenuItem307.Text = "รายงานตรวจสอบการปรับเปลี่ยน(เงินเดือน, ปกส, กองทุนฯ)"
        Me.MenuItem307.Visible = False
        '
        'MenuItem308
        '
        Me.MenuItem308.Image = CType(resources.GetObject("MenuItem308.Image"), System.Drawing.Image)
        Me.MenuItem308.Name = "MenuItem308"
        Me.MenuItem308.Size = New System.Drawing.Size(367, 22)
        Me.MenuItem308.Text = "รายงานตรวจสอบการปรับเปลี่ยนรายการได้/รายการหัก"
        Me.MenuItem308.Visible = False
        '
        'MenuItem102
        '
        Me.MenuItem102.Name = "MenuItem102"
        Me.MenuItem102.Size = New System.Drawing.Size(364, 6)
        Me.MenuItem102.Visible = False
        '
        'MenuItem99
        '
        Me.MenuItem99.Image = CType(resources.GetObject("MenuItem99.Image"), System.Drawing.Image)
        Me.MenuItem99.Name = "MenuItem99"
        Me.MenuItem99.Size = New System.Drawing.Size(367, 22)
        Me.MenuItem99.Text = "บัญชีจ่ายค่าจ้าง ค่าล่วงเวลา พนักงาน"
        Me.MenuItem99.Visible = False
        '
        'MenuItem100
        '
        Me.MenuItem100.Image = CType(resources.GetObject("MenuItem100.Image"), System.Drawing.Image)
        Me.MenuItem100.Name = "MenuItem100"
        Me.MenuItem100.Size = New System.Drawing.Size(367, 22)
        Me.MenuItem100.Text = "บัญชีจ่ายค่าจ้าง ค่าล่วงเวลา พนักงาน (Part time / รายวัน)"
        Me.MenuItem100.Visible = False
        '
        'MenuItem101
        '
        Me.MenuItem101.Image = CType(resources.GetObject("MenuItem101.Image"), System.Drawing.Image)
        Me.MenuItem101.Name = "MenuItem101"
        Me.MenuItem101.Size = New System.Drawing.Size(367, 22)
        Me.MenuItem101.Text = "บัญชีจ่ายค่าจ้าง ค่าล่วงเวลา "
        Me.MenuItem101.Visible = False
        '
        'MenuItem268
        '
        Me.MenuItem268.Image = CType(resources.GetObject("MenuItem268.Image"), System.Drawing.Image)
        Me.MenuItem268.Name = "MenuItem268"
        Me.MenuItem268.Size = New System.Drawing.Size(367, 22)
        Me.MenuItem268.Text = "Payroll Reconcilation Daily"
        Me.MenuItem268.Visible = False
        '
        'MenuItem269
        '
        Me.MenuItem269.Image = CType(resources.GetObject("MenuItem269.Image"), System.Drawing.Image)
        Me.MenuItem269.Name = "MenuItem269"
        Me.MenuItem269.Size = New System.Drawing.Size(367, 22)
        Me.MenuItem269.Text = "Payroll Reconcilation Monthly"
        Me.MenuItem269.Visible = False
        '
        'MenuItem186
        '
        Me.MenuItem186.Name = "MenuItem186"
        Me.MenuItem186.Size = New System.Drawing.Size(364, 6)
        '
        'MenuItem28
        '
        Me.MenuItem28.Image = CType(resources.GetObject("MenuItem28.Image"), System.Drawing.Image)
        Me.MenuItem28.Name = "MenuItem28"
        Me.MenuItem28.Size = New System.Drawing.Size(367, 22)
        Me.MenuItem28.Text = "รายงานควบคุมการจ่ายเงินเดือน"
        '
        'MenuItem131
        '
        Me.MenuItem131.Image = CType(resources.GetObject("MenuItem131.Image"), System.Drawing.Image)
        Me.MenuItem131.Name = "MenuItem131"
        Me.MenuItem131.Size = New System.Drawing.Size(367, 22)
        Me.MenuItem131.Text = "รายงานการจ่ายเงินสด"
        '
        'MenuItem363
        '
        Me.MenuItem363.Image = CType(resources.GetObject("MenuItem363.Image"), System.Drawing.Image)
        Me.MenuItem363.Name = "MenuItem363"
        Me.MenuItem363.Size = New System.Drawing.Size(367, 22)
        Me.MenuItem363.Text = "รายงานแสดงการปรับเงินเดือน"
        '
        'MenuItem172
        '
        Me.MenuItem172.Name = "MenuItem172"
        Me.MenuItem172.Size = New System.Drawing.Size(364, 6)
        '
        'MenuItem54
        '
        Me.MenuItem54.Name = "MenuItem54"
        Me.MenuItem54.Size = New System.Drawing.Size(364, 6)
        Me.MenuItem54.Visible = False
        '
        'MenuItem166
        '
        Me.MenuItem166.Image = CType(resources.GetObject("MenuItem166.Image"), System.Drawing.Image)
        Me.MenuItem166.Name = "MenuItem166"
        Me.MenuItem166.Size = New System.Drawing.Size(367, 22)
        Me.MenuItem166.Text = "รายงานจำนวนชั่วโมงโอที"
        Me.MenuItem166.Visible = False
        '
        'MenuItem168
        '
        Me.MenuItem168.Image = CType(resources.GetObject("MenuItem168.Image"), System.Drawing.Image)
        Me.MenuItem168.Name = "MenuItem168"
        Me.MenuItem168.Size = New System.Drawing.Size(367, 22)
        Me.MenuItem168.Text = "รายงานจำนวนวัน ขาด ลา มาสาย ออกก่อน"
        Me.MenuItem168.Visible = False
        '
        'MenuItem173
        '
        Me.MenuItem173.Image = CType(resources.GetObject("MenuItem173.Image"), System.Drawing.Image)
        Me.MenuItem173.Name = "MenuItem173"
        Me.MenuItem173.Size = New System.Drawing.Size(367, 22)
        Me.MenuItem173.Text = "รายงานสรุปการจ่ายเงินเดือน"
        Me.MenuItem173.Visible = False
        '
        'MenuItem174
        '
        Me.MenuItem174.Image = CType(resources.GetObject("MenuItem174.Image"), System.Drawing.Image)
        Me.MenuItem174.Name = "MenuItem174"
        Me.MenuItem174.Size = New System.Drawing.Size(367, 22)
        Me.MenuItem174.Text = "รายงานสรุปค่าจ้างและค่าล่วงเวลา"
        Me.MenuItem174.Visible = False
        '
        'MenuItem355
        '
        Me.MenuItem355.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.MenuItem357, Me.MenuItem358})
        Me.MenuItem355.Image = CType(resources.GetObject("MenuItem355.Image"), System.Drawing.Image)
        Me.MenuItem355.Name = "MenuItem355"
        Me.MenuItem355.Size = New System.Drawing.Size(367, 22)
        Me.MenuItem355.Text = "รายงานเงินสะสมบริษัท"
        Me.MenuItem355.Visible = False
        '
        'MenuItem357
        '
        Me.MenuItem357.Image = CType(resources.GetObject("MenuItem357.Image"), System.Drawing.Image)
        Me.MenuItem357.Name = "MenuItem357"
        Me.MenuItem357.Size = New System.Drawing.Size(239, 22)
        Me.MenuItem357.Text = "รายงานนำส่งเงินสะสมบริษัท"
        '
        'MenuItem358
        '
        Me.MenuItem358.Image = CType(resources.GetObject("MenuItem358.Image"), System.Drawing.Image)
        Me.MenuItem358.Name = "MenuItem358"
        Me.MenuItem358.Size = New System.Drawing.Size(239, 22)
        Me.MenuItem358.Text = "รายงานประวัติการนำส่งเงินสะสมบริษัท"
        '
        'MenuItem114
        '
        Me.MenuItem114.Name = "MenuItem114"
        Me.MenuItem114.Size = New System.Drawing.Size(364, 6)
        '
        'MenuItem35
        '
        Me.MenuItem35.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.MenuItem36, Me.MenuItem111, Me.MenuItem37, Me.MenuItem327, Me.MenuItem105, Me.MenuItem41, Me.MenuItem39, Me.MenuItem56, Me.MenuItem38, Me.MenuItem106, Me.MenuItem110, Me.MenuItem200, Me.MenuItem361, Me.MenuItem59, Me.MenuItem175, Me.MenuItem40})
        Me.MenuItem35.Image = CType(resources.GetObject("MenuItem35.Image"), System.Drawing.Image)
        Me.MenuItem35.Name = "MenuItem35"
        Me.MenuItem35.Size = New System.Drawing.Size(367, 22)
        Me.MenuItem35.Text = "รายงานส่งสรรพากร"
        '
        'MenuItem36
        '
        Me.MenuItem36.Image = CType(resources.GetObject("MenuItem36.Image"), System.Drawing.Image)
        Me.MenuItem36.Name = "MenuItem36"
        Me.MenuItem36.Size = New System.Drawing.Size(280, 22)
        Me.MenuItem36.Text = "รายงานนำส่ง ภงด. 1"
        '
        'MenuItem111
        '
        Me.MenuItem111.Image = CType(resources.GetObject("MenuItem111.Image"), System.Drawing.Image)
        Me.MenuItem111.Name = "MenuItem111"
        Me.MenuItem111.Size = New System.Drawing.Size(280, 22)
        Me.MenuItem111.Text = "รายงานนำส่ง ภงด. 1 (ยื่นเพิ่มเติม)"
        '
        'MenuItem37
        '
        Me.MenuItem37.Image = CType(resources.GetObject("MenuItem37.Image"), System.Drawing.Image)
        Me.MenuItem37.Name = "MenuItem37"
        Me.MenuItem37.Size = New System.Drawing.Size(280, 22)
        Me.MenuItem37.Text = "รายงานนำส่ง ภงด. 1 (แผ่นดิสก์ / Internet)"
        '
        'MenuItem327
        '
        Me.MenuItem327.Image = CType(resources.GetObject("MenuItem327.Image"), System.Drawing.Image)
        Me.MenuItem327.Name = "MenuItem327"
        Me.MenuItem327.Size = New System.Drawing.Size(280, 22)
        Me.MenuItem327.Text = "แบบแจ้งข้อความเกี่ยวกับเงินได้ของคนต่างด้าว"
        '
        'MenuItem105
        '
        Me.MenuItem105.Image = CType(resources.GetObject("MenuItem105.Image"), System.Drawing.Image)
        Me.MenuItem105.Name = "MenuItem105"
        Me.MenuItem105.Size = New System.Drawing.Size(280, 22)
        Me.MenuItem105.Text = "รายงานนำส่ง ภงด. 3"
        '
        'MenuItem41
        '
        Me.MenuItem41.Image = CType(resources.GetObject("MenuItem41.Image"), System.Drawing.Image)
        Me.MenuItem41.Name = "MenuItem41"
        Me.MenuItem41.Size = New System.Drawing.Size(280, 22)
        Me.MenuItem41.Text = "รายงานนำส่ง ภงด. 3 (แผ่นดิสก์)"
        '
        'MenuItem39
        '
        Me.MenuItem39.Name = "MenuItem39"
        Me.MenuItem39.Size = New System.Drawing.Size(277, 6)
        '
        'MenuItem56
        '
        Me.MenuItem56.Image = CType(resources.GetObject("MenuItem56.Image"), System.Drawing.Image)
        Me.MenuItem56.Name = "MenuItem56"
        Me.MenuItem56.Size = New System.Drawing.Size(280, 22)
        Me.MenuItem56.Text = "รายงานนำส่งภงด. 1ก"
        '
        'MenuItem38
        '
        Me.MenuItem38.Image = CType(resources.GetObject("MenuItem38.Image"), System.Drawing.Image)
        Me.MenuItem38.Name = "MenuItem38"
        Me.MenuItem38.Size = New System.Drawing.Size(280, 22)
        Me.MenuItem38.Text = "รายงานนำส่ง ภงด. 1ก. (แผ่นดิสก์ / Internet) "
        '
        'MenuItem106
        '
        Me.MenuItem106.Image = CType(resources.GetObject("MenuItem106.Image"), System.Drawing.Image)
        Me.MenuItem106.Name = "MenuItem106"
        Me.MenuItem106.Size = New System.Drawing.Size(280, 22)
        Me.MenuItem106.Text = "รายงานนำส่งภงด. 3ก."
        '
        'MenuItem110
        '
        Me.MenuItem110.Image = CType(resources.GetObject("MenuItem110.Image"), System.Drawing.Image)
        Me.MenuItem110.Name = "MenuItem110"
        Me.MenuItem110.Size = New System.Drawing.Size(280, 22)
        Me.MenuItem110.Text = "รายงาน 50 ทวิ"
        '
        'MenuItem200
        '
        Me.MenuItem200.Image = CType(resources.GetObject("MenuItem200.Image"), System.Drawing.Image)
        Me.MenuItem200.Name = "MenuItem200"
        Me.MenuItem200.Size = New System.Drawing.Size(280, 22)
        Me.MenuItem200.Text = "รายงาน 50 ทวิ (พนักงานภงด.3)"
        '
        'MenuItem361
        '
        Me.MenuItem361.Image = CType(resources.GetObject("MenuItem361.Image"), System.Drawing.Image)
        Me.MenuItem361.Name = "MenuItem361"
        Me.MenuItem361.Size = New System.Drawing.Size(280, 22)
        Me.MenuItem361.Text = "รายงาน ภงด.95 (ROH)"
        '
        'MenuItem59
        '
        Me.MenuItem59.Image = CType(resources.GetObject("MenuItem59.Image"), System.Drawing.Image)
        Me.MenuItem59.Name = "MenuItem59"
        Me.MenuItem59.Size = New System.Drawing.Size(280, 22)
        Me.MenuItem59.Text = "รายงานนำส่งภงด. 91"
        '
        'MenuItem175
        '
        Me.MenuItem175.Image = CType(resources.GetObject("MenuItem175.Image"), System.Drawing.Image)
        Me.MenuItem175.Name = "MenuItem175"
        Me.MenuItem175.Size = New System.Drawing.Size(280, 22)
        Me.MenuItem175.Text = "รายงานนำส่งภงด. 91 (Disk)"
        '
        'MenuItem40
        '
        Me.MenuItem40.Enabled = False
        Me.MenuItem40.Name = "MenuItem40"
        Me.MenuItem40.Size = New System.Drawing.Size(280, 22)
        Me.MenuItem40.Text = "รายงานนำส่ง ภงด. 3"
        Me.MenuItem40.Visible = False
        '
        'MenuItem31
        '
        Me.MenuItem31.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.MenuItem32, Me.MenuItem33, Me.MenuItem188})
        Me.MenuItem31.Image = CType(resources.GetObject("MenuItem31.Image"), System.Drawing.Image)
        Me.MenuItem31.Name = "MenuItem31"
        Me.MenuItem31.Size = New System.Drawing.Size(367, 22)
        Me.MenuItem31.Text = "รายงานนำส่งธนาคาร"
        '
        'MenuItem32
        '
        Me.MenuItem32.Image = CType(resources.GetObject("MenuItem32.Image"), System.Drawing.Image)
        Me.MenuItem32.Name = "MenuItem32"
        Me.MenuItem32.Size = New System.Drawing.Size(205, 22)
        Me.MenuItem32.Text = "เอกสารนำส่งธนาคาร"
        '
        'MenuItem33
        '
        Me.MenuItem33.Image = CType(resources.GetObject("MenuItem33.Image"), System.Drawing.Image)
        Me.MenuItem33.Name = "MenuItem33"
        Me.MenuItem33.Size = New System.Drawing.Size(205, 22)
        Me.MenuItem33.Text = "แผ่นดิสก์นำส่งธนาคาร"
        '
        'MenuItem188
        '
        Me.MenuItem188.Image = CType(resources.GetObject("MenuItem188.Image"), System.Drawing.Image)
        Me.MenuItem188.Name = "MenuItem188"
        Me.MenuItem188.Size = New System.Drawing.Size(205, 22)
        Me.MenuItem188.Text = "แผ่นดิสก์นำส่งธนาคาร(พิเศษ)"
        Me.MenuItem188.Visible = False
        '
        'MenuItem42
        '
        Me.MenuItem42.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.MenuItem43, Me.MenuItem44, Me.MenuItem64, Me.MenuItem80, Me.MenuItem359})
        Me.MenuItem42.Image = CType(resources.GetObject("MenuItem42.Image"), System.Drawing.Image)
        Me.MenuItem42.Name = "MenuItem42"
        Me.MenuItem42.Size = New System.Drawing.Size(367, 22)
        Me.MenuItem42.Text = "รายงานนำส่งประกันสังคม"
        '
        'MenuItem43
        '
        Me.MenuItem43.Image = CType(resources.GetObject("MenuItem43.Image"), System.Drawing.Image)
        Me.MenuItem43.Name = "MenuItem43"
        Me.MenuItem43.Size = New System.Drawing.Size(336, 22)
        Me.MenuItem43.Text = "รายงานนำส่งประกันสังคม สปส.1-10"
        '
        'MenuItem44
        '
        Me.MenuItem44.Image = CType(resources.GetObject("MenuItem44.Image"), System.Drawing.Image)
        Me.MenuItem44.Name = "MenuItem44"
        Me.MenuItem44.Size = New System.Drawing.Size(336, 22)
        Me.MenuItem44.Text = "รายงานนำส่งประกันสังคม สปส.1-10 (แผ่นดิสก์ / Internet)"
        '
        'MenuItem64
        '
        Me.MenuItem64.Name = "MenuItem64"
        Me.MenuItem64.Size = New System.Drawing.Size(333, 6)
        '
        'MenuItem80
        '
        Me.MenuItem80.Image = CType(resources.GetObject("MenuItem80.Image"), System.Drawing.Image)
        Me.MenuItem80.Name = "MenuItem80"
        Me.MenuItem80.Size = New System.Drawing.Size(336, 22)
        Me.MenuItem80.Text = "รายงานหนังสือรับรองหักเงินสมทบ"
        '
        'MenuItem359
        '
        Me.MenuItem359.Image = CType(resources.GetObject("MenuItem359.Image"), System.Drawing.Image)
        Me.MenuItem359.Name = "MenuItem359"
        Me.MenuItem359.Size = New System.Drawing.Size(336, 22)
        Me.MenuItem359.Text = "รายงานหนังสือรับรองหักเงินสมทบ(แบบแสดงรายละเอียด)"
        '
        'MenuItem45
        '
        Me.MenuItem45.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.MenuItem46, Me.MenuItem157, Me.MenuItem303, Me.MenuItem300, Me.MenuItem180, Me.MenuItem142, Me.MenuItem47, Me.MenuItem302, Me.MenuItem57, Me.MenuItem55, Me.MenuItem58, Me.MenuItem314, Me.MenuItem387})
        Me.MenuItem45.Image = CType(resources.GetObject("MenuItem45.Image"), System.Drawing.Image)
        Me.MenuItem45.Name = "MenuItem45"
        Me.MenuItem45.Size = New System.Drawing.Size(367, 22)
        Me.MenuItem45.Text = "รายงานนำส่งกองทุนสำรองเลี้ยงชีพ"
        '
        'MenuItem46
        '
        Me.MenuItem46.Image = CType(resources.GetObject("MenuItem46.Image"), System.Drawing.Image)
        Me.MenuItem46.Name = "MenuItem46"
        Me.MenuItem46.Size = New System.Drawing.Size(328, 22)
        Me.MenuItem46.Text = "รายงานนำส่งกองทุนสำรองเลี้ยงชีพ"
        '
        'MenuItem157
        '
        Me.MenuItem157.Image = CType(resources.GetObject("MenuItem157.Image"), System.Drawing.Image)
        Me.MenuItem157.Name = "MenuItem157"
        Me.MenuItem157.Size = New System.Drawing.Size(328, 22)
        Me.MenuItem157.Text = "รายงานรายละเอียดกองทุนสำรองเลี้ยงชีพ "
        '
        'MenuItem303
        '
        Me.MenuItem303.Image = CType(resources.GetObject("MenuItem303.Image"), System.Drawing.Image)
        Me.MenuItem303.Name = "MenuItem303"
        Me.MenuItem303.Size = New System.Drawing.Size(328, 22)
        Me.MenuItem303.Text = "รายงานนำส่งกองทุนโครงการพิเศษ(callalio)"
        Me.MenuItem303.Visible = False
        '
        'MenuItem300
        '
        Me.MenuItem300.Image = CType(resources.GetObject("MenuItem300.Image"), System.Drawing.Image)
        Me.MenuItem300.Name = "MenuItem300"
        Me.MenuItem300.Size = New System.Drawing.Size(328, 22)
        Me.MenuItem300.Text = "รายงานรายละเอียดกองทุนโครงการพิเศษ(callalio)"
        Me.MenuItem300.Visible = False
        '
        'MenuItem180
        '
        Me.MenuItem180.Image = CType(resources.GetObject("MenuItem180.Image"), System.Drawing.Image)
        Me.MenuItem180.Name = "MenuItem180"
        Me.MenuItem180.Size = New System.Drawing.Size(328, 22)
        Me.MenuItem180.Text = "รายงานการเปลี่ยนแปลงสิทธิกองทุนสำรองเลี้ยงชีพ (Selmedor)"
        Me.MenuItem180.Visible = False
        '
        'MenuItem142
        '
        Me.MenuItem142.Image = CType(resources.GetObject("MenuItem142.Image"), System.Drawing.Image)
        Me.MenuItem142.Name = "MenuItem142"
        Me.MenuItem142.Size = New System.Drawing.Size(328, 22)
        Me.MenuItem142.Text = "รายงานตรวจสอบการคิดกองทุนสำรองเลี้ยงชีพ"
        Me.MenuItem142.Visible = False
        '
        'MenuItem47
        '
        Me.MenuItem47.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.MenuItem48, Me.MenuItem49, Me.MenuItem50, Me.MenuItem75, Me.MenuItem116, Me.MenuItem122, Me.MenuItem321, Me.MenuItem123, Me.MenuItem138, Me.MenuItem139, Me.MenuItem320, Me.MenuItem140, Me.MenuItem367, Me.MenuItem149, Me.MenuItem150, Me.MenuItem155, Me.MenuItem156, Me.MenuItem158, Me.MenuItem183, Me.MenuItem349, Me.MenuItem364, Me.MenuItem366})
        Me.MenuItem47.Image = CType(resources.GetObject("MenuItem47.Image"), System.Drawing.Image)
        Me.MenuItem47.Name = "MenuItem47"
        Me.MenuItem47.Size = New System.Drawing.Size(328, 22)
        Me.MenuItem47.Text = "รายงานนำส่งกองทุนสำรองเลี้ยงชีพ (แผ่นดิสก์)"
        '
        'MenuItem48
        '
        Me.MenuItem48.Name = "MenuItem48"
        Me.MenuItem48.Size = New System.Drawing.Size(197, 22)
        Me.MenuItem48.Text = "ไทยธนาคาร"
        Me.MenuItem48.Visible = False
        '
        'MenuItem49
        '
        Me.MenuItem49.Image = CType(resources.GetObject("MenuItem49.Image"), System.Drawing.Image)
        Me.MenuItem49.Name = "MenuItem49"
        Me.MenuItem49.Size = New System.Drawing.Size(197, 22)
        Me.MenuItem49.Text = "Renvenex"
        '
        'MenuItem50
        '
        Me.MenuItem50.Name = "MenuItem50"
        Me.MenuItem50.Size = New System.Drawing.Size(197, 22)
        Me.MenuItem50.Text = "ธนาคารกสิกรไทย"
        Me.MenuItem50.Visible = False
        '
        'MenuItem75
        '
        Me.MenuItem75.Image = CType(resources.GetObject("MenuItem75.Image"), System.Drawing.Image)
        Me.MenuItem75.Name = "MenuItem75"
        Me.MenuItem75.Size = New System.Drawing.Size(197, 22)
        Me.MenuItem75.Text = "ธนาคารเอเชีย"
        '
        'MenuItem116
        '
        Me.MenuItem116.Image = CType(resources.GetObject("MenuItem116.Image"), System.Drawing.Image)
        Me.MenuItem116.Name = "MenuItem116"
        Me.MenuItem116.Size = New System.Drawing.Size(197, 22)
        Me.MenuItem116.Text = "AIA"
        '
        'MenuItem122
        '
        Me.MenuItem122.Image = CType(resources.GetObject("MenuItem122.Image"), System.Drawing.Image)
        Me.MenuItem122.Name = "MenuItem122"
        Me.MenuItem122.Size = New System.Drawing.Size(197, 22)
        Me.MenuItem122.Text = "MFC"
        '
        'MenuItem321
        '
        Me.MenuItem321.Image = CType(resources.GetObject("MenuItem321.Image"), System.Drawing.Image)
        Me.MenuItem321.Name = "MenuItem321"
        Me.MenuItem321.Size = New System.Drawing.Size(197, 22)
        Me.MenuItem321.Text = "MFC(แบบใหม่)"
        '
        'MenuItem123
        '
        Me.MenuItem123.Image = CType(resources.GetObject("MenuItem123.Image"), System.Drawing.Image)
        Me.MenuItem123.Name = "MenuItem123"
        Me.MenuItem123.Size = New System.Drawing.Size(197, 22)
        Me.MenuItem123.Text = "ธนาคารกรุงศรีอยุธยา"
        '
        'MenuItem138
        '
        Me.MenuItem138.Image = CType(resources.GetObject("MenuItem138.Image"), System.Drawing.Image)
        Me.MenuItem138.Name = "MenuItem138"
        Me.MenuItem138.Size = New System.Drawing.Size(197, 22)
        Me.MenuItem138.Text = "ธนาคารกรุงเทพ"
        '
        'MenuItem139
        '
        Me.MenuItem139.Image = CType(resources.GetObject("MenuItem139.Image"), System.Drawing.Image)
        Me.MenuItem139.Name = "MenuItem139"
        Me.MenuItem139.Size = New System.Drawing.Size(197, 22)
        Me.MenuItem139.Text = "ธนาคารทหารไทย"
        '
        'MenuItem320
        '
        Me.MenuItem320.Image = CType(resources.GetObject("MenuItem320.Image"), System.Drawing.Image)
        Me.MenuItem320.Name = "MenuItem320"
        Me.MenuItem320.Size = New System.Drawing.Size(197, 22)
        Me.MenuItem320.Text = "ธนาคารทหารไทย(แบบใหม่)"
        '
        'MenuItem140
        '
        Me.MenuItem140.Image = CType(resources.GetObject("MenuItem140.Image"), System.Drawing.Image)
        Me.MenuItem140.Name = "MenuItem140"
        Me.MenuItem140.Size = New System.Drawing.Size(197, 22)
        Me.MenuItem140.Text = "ธนาคารไทยพาณิชย์"
        '
        'MenuItem367
        '
        Me.MenuItem367.Image = My.Resources.Resources._1352949949_Report
        Me.MenuItem367.Name = "MenuItem367"
        Me.MenuItem367.Size = New System.Drawing.Size(197, 22)
        Me.MenuItem367.Text = "ธนาคารไทยพาณิชย์ (New)"
        '
        'MenuItem149
        '
        Me.MenuItem149.Name = "MenuItem149"
        Me.MenuItem149.Size = New System.Drawing.Size(197, 22)
        Me.MenuItem149.Text = "ไทยประกันภัย"
        Me.MenuItem149.Visible = False
        '
        'MenuItem150
        '
        Me.MenuItem150.Image = CType(resources.GetObject("MenuItem150.Image"), System.Drawing.Image)
        Me.MenuItem150.Name = "MenuItem150"
        Me.MenuItem150.Size = New System.Drawing.Size(197, 22)
        Me.MenuItem150.Text = "ไทยประกันภัย"
        '
        'MenuItem155
        '
        Me.MenuItem155.Image = CType(resources.GetObject("MenuItem155.Image"), System.Drawing.Image)
        Me.MenuItem155.Name = "MenuItem155"
        Me.MenuItem155.Size = New System.Drawing.Size(197, 22)
        Me.MenuItem155.Text = "บลจ. ING"
        '
        'MenuItem156
        '
        Me.MenuItem156.Image = CType(resources.GetObject("MenuItem156.Image"), System.Drawing.Image)
        Me.MenuItem156.Name = "MenuItem156"
        Me.MenuItem156.Size = New System.Drawing.Size(197, 22)
        Me.MenuItem156.Text = "ศูนย์รับฝากหลักทรัพย์"
        '
        'MenuItem158
        '
        Me.MenuItem158.Image = CType(resources.GetObject("MenuItem158.Image"), System.Drawing.Image)
        Me.MenuItem158.Name = "MenuItem158"
        Me.MenuItem158.Size = New System.Drawing.Size(197, 22)
        Me.MenuItem158.Text = "บลจ.ธนชาต"
        '
        'MenuItem183
        '
        Me.MenuItem183.Image = CType(resources.GetObject("MenuItem183.Image"), System.Drawing.Image)
        Me.MenuItem183.Name = "MenuItem183"
        Me.MenuItem183.Size = New System.Drawing.Size(197, 22)
        Me.MenuItem183.Text = "ธนาคารกสิกรไทย(TFB)"
        '
        'MenuItem349
        '
        Me.MenuItem349.Image = CType(resources.GetObject("MenuItem349.Image"), System.Drawing.Image)
        Me.MenuItem349.Name = "MenuItem349"
        Me.MenuItem349.Size = New System.Drawing.Size(197, 22)
        Me.MenuItem349.Text = "ธนาคาร CIMB THAI"
        '
        'MenuItem364
        '
        Me.MenuItem364.Image = CType(resources.GetObject("MenuItem364.Image"), System.Drawing.Image)
        Me.MenuItem364.Name = "MenuItem364"
        Me.MenuItem364.Size = New System.Drawing.Size(197, 22)
        Me.MenuItem364.Text = "Finansa"
        '
        'MenuItem366
        '
        Me.MenuItem366.Image = My.Resources.Resources._1352949949_Report
        Me.MenuItem366.Name = "MenuItem366"
        Me.MenuItem366.Size = New System.Drawing.Size(197, 22)
        Me.MenuItem366.Text = "UOB"
        '
        'MenuItem302
        '
        Me.MenuItem302.Image = CType(resources.GetObject("MenuItem302.Image"), System.Drawing.Image)
        Me.MenuItem302.Name = "MenuItem302"
        Me.MenuItem302.Size = New System.Drawing.Size(328, 22)
        Me.MenuItem302.Text = "รายงานนำส่งกองทุนโครงการพิเศษ เอเซียพลัส (แผ่นดิสก์)"
        Me.MenuItem302.Visible = False
        '
        'MenuItem57
        '
        Me.MenuItem57.Name = "MenuItem57"
        Me.MenuItem57.Size = New System.Drawing.Size(325, 6)
        '
        'MenuItem55
        '
        Me.MenuItem55.Image = CType(resources.GetObject("MenuItem55.Image"), System.Drawing.Image)
        Me.MenuItem55.Name = "MenuItem55"
        Me.MenuItem55.Size = New System.Drawing.Size(328, 22)
        Me.MenuItem55.Text = "รายงานประวัติการจ่ายกองทุนสำรองเลี้ยงชีพ"
        '
        'MenuItem58
        '
        Me.MenuItem58.Image = CType(resources.GetObject("MenuItem58.Image"), System.Drawing.Image)
        Me.MenuItem58.Name = "MenuItem58"
        Me.MenuItem58.Size = New System.Drawing.Size(328, 22)
        Me.MenuItem58.Text = "รายงานกองทุนสำรองเลี้ยงชีพสะสม"
        '
        'MenuItem314
        '
        Me.MenuItem314.Image = CType(resources.GetObject("MenuItem314.Image"), System.Drawing.Image)
        Me.MenuItem314.Name = "MenuItem314"
        Me.MenuItem314.Size = New System.Drawing.Size(328, 22)
        Me.MenuItem314.Text = "รายงานสรุปการสมทบกองทุนสำรองเลี้ยงชีพฯของพนักงาน"
        Me.MenuItem314.Visible = False
        '
        'MenuItem387
        '
        Me.MenuItem387.Image = My.Resources.Resources._1352949949_Report
        Me.MenuItem387.Name = "MenuItem387"
        Me.MenuItem387.Size = New System.Drawing.Size(328, 22)
        Me.MenuItem387.Text = "รายงานกองทุนสำรองเลี้ยงชีพสะสม_Saving"
        Me.MenuItem387.Visible = False
        '
        'MenuItem73
        '
        Me.MenuItem73.Image = CType(resources.GetObject("MenuItem73.Image"), System.Drawing.Image)
        Me.MenuItem73.Name = "MenuItem73"
        Me.MenuItem73.Size = New System.Drawing.Size(367, 22)
        Me.MenuItem73.Text = "รายงานกองทุนเงินทดแทน (กท.20)"
        '
        'MenuItem167
        '
        Me.MenuItem167.Name = "MenuItem167"
        Me.MenuItem167.Size = New System.Drawing.Size(364, 6)
        '
        'MenuItem159
        '
        Me.MenuItem159.Image = CType(resources.GetObject("MenuItem159.Image"), System.Drawing.Image)
        Me.MenuItem159.Name = "MenuItem159"
        Me.MenuItem159.Size = New System.Drawing.Size(367, 22)
        Me.MenuItem159.Text = "แบบคำนวณค่าจ้างเพื่อประกอบรายงานค่างจ้างตามแบบ กท.20 ก"
        '
        'MenuItem360
        '
        Me.MenuItem360.Image = CType(resources.GetObject("MenuItem360.Image"), System.Drawing.Image)
        Me.MenuItem360.Name = "MenuItem360"
        Me.MenuItem360.Size = New System.Drawing.Size(367, 22)
        Me.MenuItem360.Text = "แบบคำนวณค่าจ้างเพื่อประกอบรายงานค่างจ้างตามแบบ กท.20 ข"
        '
        'MenuItem34
        '
        Me.MenuItem34.Name = "MenuItem34"
        Me.MenuItem34.Size = New System.Drawing.Size(364, 6)
        '
        'MenuItem113
        '
        Me.MenuItem113.Image = CType(resources.GetObject("MenuItem113.Image"), System.Drawing.Image)
        Me.MenuItem113.Name = "MenuItem113"
        Me.MenuItem113.Size = New System.Drawing.Size(367, 22)
        Me.MenuItem113.Text = "รายงานการจ่ายเงินเดือนสร้างเอง (สรุปสิ้นปี)"
        '
        'MenuItem121
        '
        Me.MenuItem121.Image = CType(resources.GetObject("MenuItem121.Image"), System.Drawing.Image)
        Me.MenuItem121.Name = "MenuItem121"
        Me.MenuItem121.Size = New System.Drawing.Size(367, 22)
        Me.MenuItem121.Text = "รายงานการจ่ายเงินเดือนสร้างเอง (เปรียบเทียบ)"
        '
        'MenuItem81
        '
        Me.MenuItem81.Image = CType(resources.GetObject("MenuItem81.Image"), System.Drawing.Image)
        Me.MenuItem81.Name = "MenuItem81"
        Me.MenuItem81.Size = New System.Drawing.Size(367, 22)
        Me.MenuItem81.Text = "รายงานการจ่ายเงินเดือนเปรียบเทียบ"
        '
        'MenuItem30
        '
        Me.MenuItem30.Image = CType(resources.GetObject("MenuItem30.Image"), System.Drawing.Image)
        Me.MenuItem30.Name = "MenuItem30"
        Me.MenuItem30.Size = New System.Drawing.Size(367, 22)
        Me.MenuItem30.Text = "รายงานใบแสดงวิธีคิดภาษี"
        '
        'MenuItem295
        '
        Me.MenuItem295.Image = CType(resources.GetObject("MenuItem295.Image"), System.Drawing.Image)
        Me.MenuItem295.Name = "MenuItem295"
        Me.MenuItem295.Size = New System.Drawing.Size(367, 22)
        Me.MenuItem295.Text = "รายงานข้อมูลประวัติพนักงานเพื่อการคำนวนภาษี"
        Me.MenuItem295.Visible = False
        '
        'MenuItem319
        '
        Me.MenuItem319.Image = CType(resources.GetObject("MenuItem319.Image"), System.Drawing.Image)
        Me.MenuItem319.Name = "MenuItem319"
        Me.MenuItem319.Size = New System.Drawing.Size(367, 22)
        Me.MenuItem319.Text = "รายงานเปรียบเทียบรายการได้/รายการหัก"
        '
        'MenuItem86
        '
        Me.MenuItem86.Name = "MenuItem86"
        Me.MenuItem86.Size = New System.Drawing.Size(364, 6)
        Me.MenuItem86.Visible = False
        '
        'MenuItem236
        '
        Me.MenuItem236.Image = CType(resources.GetObject("MenuItem236.Image"), System.Drawing.Image)
        Me.MenuItem236.Name = "MenuItem236"
        Me.MenuItem236.Size = New System.Drawing.Size(367, 22)
        Me.MenuItem236.Text = "รายงานประเมินผล"
        Me.MenuItem236.Visible = False
        '
        'MenuItem281
        '
        Me.MenuItem281.Image = CType(resources.GetObject("MenuItem281.Image"), System.Drawing.Image)
        Me.MenuItem281.Name = "MenuItem281"
        Me.MenuItem281.Size = New System.Drawing.Size(367, 22)
        Me.MenuItem281.Text = "รายงานแยกเกรดตามจำนวน/แยกตาม(%)"
        Me.MenuItem281.Visible = False
        '
        'MenuItem258
        '
        Me.MenuItem258.Name = "MenuItem258"
        Me.MenuItem258.Size = New System.Drawing.Size(364, 6)
        Me.MenuItem258.Visible = False
        '
        'MenuItem262
        '
        Me.MenuItem262.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.MenuItem264, Me.MenuItem263, Me.MenuItem265, Me.MenuItem277})
        Me.MenuItem262.Image = CType(resources.GetObject("MenuItem262.Image"), System.Drawing.Image)
        Me.MenuItem262.Name = "MenuItem262"
        Me.MenuItem262.Size = New System.Drawing.Size(367, 22)
        Me.MenuItem262.Text = "รายงานเงินค้ำประกัน"
        Me.MenuItem262.Visible = False
        '
        'MenuItem264
        '
        Me.MenuItem264.Image = CType(resources.GetObject("MenuItem264.Image"), System.Drawing.Image)
        Me.MenuItem264.Name = "MenuItem264"
        Me.MenuItem264.Size = New System.Drawing.Size(267, 22)
        Me.MenuItem264.Text = "รายงานแสดงรายละเอียดการหักเงินค้ำประกัน"
        '
        'MenuItem263
        '
        Me.MenuItem263.Image = CType(resources.GetObject("MenuItem263.Image"), System.Drawing.Image)
        Me.MenuItem263.Name = "MenuItem263"
        Me.MenuItem263.Size = New System.Drawing.Size(267, 22)
        Me.MenuItem263.Text = "รายงานแสดงการหักเงินค้ำประกันแต่ละเดือน"
        '
        'MenuItem265
        '
        Me.MenuItem265.Image = CType(resources.GetObject("MenuItem265.Image"), System.Drawing.Image)
        Me.MenuItem265.Name = "MenuItem265"
        Me.MenuItem265.Size = New System.Drawing.Size(267, 22)
        Me.MenuItem265.Text = "รายงานคืนเงินค้ำประกันพนักงาน"
        '
        'MenuItem277
        '
        Me.MenuItem277.Image = CType(resources.GetObject("MenuItem277.Image"), System.Drawing.Image)
        Me.MenuItem277.Name = "MenuItem277"
        Me.MenuItem277.Size = New System.Drawing.Size(267, 22)
        Me.MenuItem277.Text = "รายงานแสดงเงินค้ำประกัน พนักงานลาออก"
        '
        'MenuItem257
        '
        Me.MenuItem257.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.MenuItem260, Me.MenuItem259, Me.MenuItem267, Me.MenuItem261, Me.MenuItem274})
        Me.MenuItem257.Image = CType(resources.GetObject("MenuItem257.Image"), System.Drawing.Image)
        Me.MenuItem257.Name = "MenuItem257"
        Me.MenuItem257.Size = New System.Drawing.Size(367, 22)
        Me.MenuItem257.Text = "รายงานสินค้าสูญหาย"
        Me.MenuItem257.Visible = False
        '
        'MenuItem260
        '
        Me.MenuItem260.Image = CType(resources.GetObject("MenuItem260.Image"), System.Drawing.Image)
        Me.MenuItem260.Name = "MenuItem260"
        Me.MenuItem260.Size = New System.Drawing.Size(290, 22)
        Me.MenuItem260.Text = "รายงานแสดงรายละเอียดสินค้าสูญหายทั้งหมด"
        '
        'MenuItem259
        '
        Me.MenuItem259.Image = CType(resources.GetObject("MenuItem259.Image"), System.Drawing.Image)
        Me.MenuItem259.Name = "MenuItem259"
        Me.MenuItem259.Size = New System.Drawing.Size(290, 22)
        Me.MenuItem259.Text = "รายงานสรุปยอดหักสินค้าสูญหายแต่ละเดือน"
        '
        'MenuItem267
        '
        Me.MenuItem267.Image = CType(resources.GetObject("MenuItem267.Image"), System.Drawing.Image)
        Me.MenuItem267.Name = "MenuItem267"
        Me.MenuItem267.Size = New System.Drawing.Size(290, 22)
        Me.MenuItem267.Text = "รายงานสรุปยอดสินค้าสูญหายของพนักงาน "
        '
        'MenuItem261
        '
        Me.MenuItem261.Image = CType(resources.GetObject("MenuItem261.Image"), System.Drawing.Image)
        Me.MenuItem261.Name = "MenuItem261"
        Me.MenuItem261.Size = New System.Drawing.Size(290, 22)
        Me.MenuItem261.Text = "รายงานสรุปยอดสินค้าสูญหายของพนักงานลาออก"
        '
        'MenuItem274
        '
        Me.MenuItem274.Image = CType(resources.GetObject("MenuItem274.Image"), System.Drawing.Image)
        Me.MenuItem274.Name = "MenuItem274"
        Me.MenuItem274.Size = New System.Drawing.Size(290, 22)
        Me.MenuItem274.Text = "รายงานสรุปยอดสูญหายพนักงานคงค้าง"
        '
        'MenuItem241
        '
        Me.MenuItem241.Name = "MenuItem241"
        Me.MenuItem241.Size = New System.Drawing.Size(364, 6)
        '
        'MenuItem212
        '
        Me.MenuItem212.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.MenuItem230, Me.MenuItem350, Me.MenuItem227, Me.MenuItem210, Me.MenuItem228, Me.MenuItem232, Me.MenuItem231, Me.MenuItem233, Me.MenuItem229, Me.MenuItem226, Me.MenuItem238, Me.MenuItem239, Me.MenuItem240, Me.MenuItem242})
        Me.MenuItem212.Image = CType(resources.GetObject("MenuItem212.Image"), System.Drawing.Image)
        Me.MenuItem212.Name = "MenuItem212"
        Me.MenuItem212.Size = New System.Drawing.Size(367, 22)
        Me.MenuItem212.Text = "รายงานสวัสดิการเงินกู้"
        '
        'MenuItem230
        '
        Me.MenuItem230.Image = CType(resources.GetObject("MenuItem230.Image"), System.Drawing.Image)
        Me.MenuItem230.Name = "MenuItem230"
        Me.MenuItem230.Size = New System.Drawing.Size(278, 22)
        Me.MenuItem230.Text = "รายงานประวัติการกู้"
        '
        'MenuItem350
        '
        Me.MenuItem350.Image = CType(resources.GetObject("MenuItem350.Image"), System.Drawing.Image)
        Me.MenuItem350.Name = "MenuItem350"
        Me.MenuItem350.Size = New System.Drawing.Size(278, 22)
        Me.MenuItem350.Text = "รายงานพนักงานทำเรื่องกู้เงินเพื่อโอนเงินเข้า"
        '
        'MenuItem227
        '
        Me.MenuItem227.Image = CType(resources.GetObject("MenuItem227.Image"), System.Drawing.Image)
        Me.MenuItem227.Name = "MenuItem227"
        Me.MenuItem227.Size = New System.Drawing.Size(278, 22)
        Me.MenuItem227.Text = "รายงานรายละเอียดการกู้เงิน"
        '
        'MenuItem210
        '
        Me.MenuItem210.Image = CType(resources.GetObject("MenuItem210.Image"), System.Drawing.Image)
        Me.MenuItem210.Name = "MenuItem210"
        Me.MenuItem210.Size = New System.Drawing.Size(278, 22)
        Me.MenuItem210.Text = "รายงานสรุปยอดเงินกู้"
        '
        'MenuItem228
        '
        Me.MenuItem228.Image = CType(resources.GetObject("MenuItem228.Image"), System.Drawing.Image)
        Me.MenuItem228.Name = "MenuItem228"
        Me.MenuItem228.Size = New System.Drawing.Size(278, 22)
        Me.MenuItem228.Text = "รายงานสรุปสถานะเงินกู้"
        '
        'MenuItem232
        '
        Me.MenuItem232.Name = "MenuItem232"
        Me.MenuItem232.Size = New System.Drawing.Size(275, 6)
        Me.MenuItem232.Visible = False
        '
        'MenuItem231
        '
        Me.MenuItem231.Image = CType(resources.GetObject("MenuItem231.Image"), System.Drawing.Image)
        Me.MenuItem231.Name = "MenuItem231"
        Me.MenuItem231.Size = New System.Drawing.Size(278, 22)
        Me.MenuItem231.Text = "รายงานการชำระคืนเงินกู้ของพนักงานแต่ละงวด"
        Me.MenuItem231.Visible = False
        '
        'MenuItem233
        '
        Me.MenuItem233.Name = "MenuItem233"
        Me.MenuItem233.Size = New System.Drawing.Size(275, 6)
        Me.MenuItem233.Visible = False
        '
        'MenuItem229
        '
        Me.MenuItem229.Image = CType(resources.GetObject("MenuItem229.Image"), System.Drawing.Image)
        Me.MenuItem229.Name = "MenuItem229"
        Me.MenuItem229.Size = New System.Drawing.Size(278, 22)
        Me.MenuItem229.Text = "รายงานสรุปยอดเงินกู้แต่ละเดือน"
        Me.MenuItem229.Visible = False
        '
        'MenuItem226
        '
        Me.MenuItem226.Image = CType(resources.GetObject("MenuItem226.Image"), System.Drawing.Image)
        Me.MenuItem226.Name = "MenuItem226"
        Me.MenuItem226.Size = New System.Drawing.Size(278, 22)
        Me.MenuItem226.Text = "รายงานประวัติการค้ำประกันเงินกู้"
        '
        'MenuItem238
        '
        Me.MenuItem238.Name = "MenuItem238"
        Me.MenuItem238.Size = New System.Drawing.Size(275, 6)
        '
        'MenuItem239
        '
        Me.MenuItem239.Image = CType(resources.GetObject("MenuItem239.Image"), System.Drawing.Image)
        Me.MenuItem239.Name = "MenuItem239"
        Me.MenuItem239.Size = New System.Drawing.Size(278, 22)
        Me.MenuItem239.Text = "รายงานสรุปหักเงินประกัน"
        Me.MenuItem239.Visible = False
        '
        'MenuItem240
        '
        Me.MenuItem240.Image = CType(resources.GetObject("MenuItem240.Image"), System.Drawing.Image)
        Me.MenuItem240.Name = "MenuItem240"
        Me.MenuItem240.Size = New System.Drawing.Size(278, 22)
        Me.MenuItem240.Text = "รายงานสรุปการหักชุดยูนิฟอร์ม"
        Me.MenuItem240.Visible = False
        '
        'MenuItem242
        '
        Me.MenuItem242.Image = CType(resources.GetObject("MenuItem242.Image"), System.Drawing.Image)
        Me.MenuItem242.Name = "MenuItem242"
        Me.MenuItem242.Size = New System.Drawing.Size(278, 22)
        Me.MenuItem242.Text = "รายงานสรุปการหักเงินกู้"
        '
        'MenuItem237
        '
        Me.MenuItem237.Name = "MenuItem237"
        Me.MenuItem237.Size = New System.Drawing.Size(364, 6)
        '
        'MenuItem199
        '
        Me.MenuItem199.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.MenuItem147, Me.MenuItem146, Me.MenuItem63, Me.MenuItem87, Me.MenuItem152, Me.MenuItem108, Me.MenuItem83})
        Me.MenuItem199.Image = CType(resources.GetObject("MenuItem199.Image"), System.Drawing.Image)
        Me.MenuItem199.Name = "MenuItem199"
        Me.MenuItem199.Size = New System.Drawing.Size(367, 22)
        Me.MenuItem199.Text = "รายงานประวัติพนักงาน"
        '
        'MenuItem147
        '
        Me.MenuItem147.Image = CType(resources.GetObject("MenuItem147.Image"), System.Drawing.Image)
        Me.MenuItem147.Name = "MenuItem147"
        Me.MenuItem147.Size = New System.Drawing.Size(226, 22)
        Me.MenuItem147.Text = "รายงานประวัติพนักงาน"
        '
        'MenuItem146
        '
        Me.MenuItem146.Image = CType(resources.GetObject("MenuItem146.Image"), System.Drawing.Image)
        Me.MenuItem146.Name = "MenuItem146"
        Me.MenuItem146.Size = New System.Drawing.Size(226, 22)
        Me.MenuItem146.Text = "รายงานประวัติพนักงานทั่วไป"
        '
        'MenuItem63
        '
        Me.MenuItem63.Image = CType(resources.GetObject("MenuItem63.Image"), System.Drawing.Image)
        Me.MenuItem63.Name = "MenuItem63"
        Me.MenuItem63.Size = New System.Drawing.Size(226, 22)
        Me.MenuItem63.Text = "รายงานแสดงอัตราเงินเดือน"
        '
        'MenuItem87
        '
        Me.MenuItem87.Image = CType(resources.GetObject("MenuItem87.Image"), System.Drawing.Image)
        Me.MenuItem87.Name = "MenuItem87"
        Me.MenuItem87.Size = New System.Drawing.Size(226, 22)
        Me.MenuItem87.Text = "รายงานแสดงค่าลดหย่อนพนักงาน"
        '
        'MenuItem152
        '
        Me.MenuItem152.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.MenuItem153, Me.MenuItem154, Me.MenuItem179, Me.MenuItem178, Me.MenuItem62})
        Me.MenuItem152.Image = CType(resources.GetObject("MenuItem152.Image"), System.Drawing.Image)
        Me.MenuItem152.Name = "MenuItem152"
        Me.MenuItem152.Size = New System.Drawing.Size(226, 22)
        Me.MenuItem152.Text = "แบบแจ้งรายการเพื่อหักค่าลดหย่อน"
        '
        'MenuItem153
        '
        Me.MenuItem153.Image = CType(resources.GetObject("MenuItem153.Image"), System.Drawing.Image)
        Me.MenuItem153.Name = "MenuItem153"
        Me.MenuItem153.Size = New System.Drawing.Size(299, 22)
        Me.MenuItem153.Text = "แบบแจ้งรายการเพื่อหักค่าลดหย่อน (ฟอร์ม)"
        '
        'MenuItem154
        '
        Me.MenuItem154.Image = CType(resources.GetObject("MenuItem154.Image"), System.Drawing.Image)
        Me.MenuItem154.Name = "MenuItem154"
        Me.MenuItem154.Size = New System.Drawing.Size(299, 22)
        Me.MenuItem154.Text = "แบบแจ้งรายการเพื่อหักค่าลดหย่อน (ข้อมูล)"
        '
        'MenuItem179
        '
        Me.MenuItem179.Name = "MenuItem179"
        Me.MenuItem179.Size = New System.Drawing.Size(296, 6)
        '
        'MenuItem178
        '
        Me.MenuItem178.Image = CType(resources.GetObject("MenuItem178.Image"), System.Drawing.Image)
        Me.MenuItem178.Name = "MenuItem178"
        Me.MenuItem178.Size = New System.Drawing.Size(299, 22)
        Me.MenuItem178.Text = "แบบแจ้งรายการเพื่อหักค่าลดหย่อน (ฟอร์ม) (พิเศษ)"
        '
        'MenuItem62
        '
        Me.MenuItem62.Image = CType(resources.GetObject("MenuItem62.Image"), System.Drawing.Image)
        Me.MenuItem62.Name = "MenuItem62"
        Me.MenuItem62.Size = New System.Drawing.Size(299, 22)
        Me.MenuItem62.Text = "แบบแจ้งรายการเพื่อหักค่าลดหย่อน (ข้อมูล) (พิเศษ)"
        '
        'MenuItem108
        '
        Me.MenuItem108.Image = CType(resources.GetObject("MenuItem108.Image"), System.Drawing.Image)
        Me.MenuItem108.Name = "MenuItem108"
        Me.MenuItem108.Size = New System.Drawing.Size(226, 22)
        Me.MenuItem108.Text = "รายงานแสดงหมายเลขต่างๆ"
        '
        'MenuItem83
        '
        Me.MenuItem83.Image = CType(resources.GetObject("MenuItem83.Image"), System.Drawing.Image)
        Me.MenuItem83.Name = "MenuItem83"
        Me.MenuItem83.Size = New System.Drawing.Size(226, 22)
        Me.MenuItem83.Text = "Personnel Action Form"
        Me.MenuItem83.Visible = False
        '
        'MenuItem143
        '
        Me.MenuItem143.Name = "MenuItem143"
        Me.MenuItem143.Size = New System.Drawing.Size(364, 6)
        '
        'MenuItem135
        '
        Me.MenuItem135.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.MenuItem136, Me.MenuItem137, Me.MenuItem306})
        Me.MenuItem135.Image = CType(resources.GetObject("MenuItem135.Image"), System.Drawing.Image)
        Me.MenuItem135.Name = "MenuItem135"
        Me.MenuItem135.Size = New System.Drawing.Size(367, 22)
        Me.MenuItem135.Text = "รายงานการตั้งค่า"
        '
        'MenuItem136
        '
        Me.MenuItem136.Image = CType(resources.GetObject("MenuItem136.Image"), System.Drawing.Image)
        Me.MenuItem136.Name = "MenuItem136"
        Me.MenuItem136.Size = New System.Drawing.Size(241, 22)
        Me.MenuItem136.Text = "รายงานการตั้งค่ารายการได้ รายการหัก"
        '
        'MenuItem137
        '
        Me.MenuItem137.Image = CType(resources.GetObject("MenuItem137.Image"), System.Drawing.Image)
        Me.MenuItem137.Name = "MenuItem137"
        Me.MenuItem137.Size = New System.Drawing.Size(241, 22)
        Me.MenuItem137.Text = "รายงานการตั้งงวดการประมวลผล"
        '
        'MenuItem306
        '
        Me.MenuItem306.Image = CType(resources.GetObject("MenuItem306.Image"), System.Drawing.Image)
        Me.MenuItem306.Name = "MenuItem306"
        Me.MenuItem306.Size = New System.Drawing.Size(241, 22)
        Me.MenuItem306.Text = "รายงานกลุ่มค่าใช้จ่าย (Cost Center)"
        '
        'MenuItem185
        '
        Me.MenuItem185.Name = "MenuItem185"
        Me.MenuItem185.Size = New System.Drawing.Size(364, 6)
        '
        'AppearanceControl1
        '
        Me.AppearanceControl1.CustomAppearance.ButtonAppearance.CheckedAppearance.intBackground = -16273
        Me.AppearanceControl1.CustomAppearance.ButtonAppearance.CheckedAppearance.intBorderHighlight = -13410648
        Me.AppearanceControl1.CustomAppearance.ButtonAppearance.CheckedAppearance.intGradientBegin = -8294
        Me.AppearanceControl1.CustomAppearance.ButtonAppearance.CheckedAppearance.intGradientEnd = -22964
        Me.AppearanceControl1.CustomAppearance.ButtonAppearance.CheckedAppearance.intGradientMiddle = -15500
        Me.AppearanceControl1.CustomAppearance.ButtonAppearance.CheckedAppearance.intHighlight = -3878683
        Me.AppearanceControl1.CustomAppearance.ButtonAppearance.CheckedAppearance.intPressedBackground = -98242
        Me.AppearanceControl1.CustomAppearance.ButtonAppearance.CheckedAppearance.intSelectedBackground = -98242
        Me.AppearanceControl1.CustomAppearance.ButtonAppearance.PressedAppearance.Border = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.AppearanceControl1.CustomAppearance.ButtonAppearance.PressedAppearance.intBorder = -16777088
        Me.AppearanceControl1.CustomAppearance.ButtonAppearance.PressedAppearance.intBorderHighlight = -13410648
        Me.AppearanceControl1.CustomAppearance.ButtonAppearance.PressedAppearance.intGradientBegin = -98242
        Me.AppearanceControl1.CustomAppearance.ButtonAppearance.PressedAppearance.intGradientEnd = -8294
        Me.AppearanceControl1.CustomAppearance.ButtonAppearance.PressedAppearance.intGradientMiddle = -20115
        Me.AppearanceControl1.CustomAppearance.ButtonAppearance.PressedAppearance.intHighlight = -6771246
        Me.AppearanceControl1.CustomAppearance.ButtonAppearance.SelectedAppearance.Border = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.AppearanceControl1.CustomAppearance.ButtonAppearance.SelectedAppearance.BorderHighlight = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.AppearanceControl1.CustomAppearance.ButtonAppearance.SelectedAppearance.intBorder = -16777088
        Me.AppearanceControl1.CustomAppearance.ButtonAppearance.SelectedAppearance.intBorderHighlight = -16777088
        Me.AppearanceControl1.CustomAppearance.ButtonAppearance.SelectedAppearance.intGradientBegin = -34
        Me.AppearanceControl1.CustomAppearance.ButtonAppearance.SelectedAppearance.intGradientEnd = -13432
        Me.AppearanceControl1.CustomAppearance.ButtonAppearance.SelectedAppearance.intGradientMiddle = -7764
        Me.AppearanceControl1.CustomAppearance.ButtonAppearance.SelectedAppearance.intHighlight = -3878683
        Me.AppearanceControl1.CustomAppearance.GripAppearance.intDark = -14204554
        Me.AppearanceControl1.CustomAppearance.GripAppearance.intLight = -1
        Me.AppearanceControl1.CustomAppearance.GripAppearance.Light = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.AppearanceControl1.CustomAppearance.ImageMarginAppearance.Normal.GradientBegin = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.AppearanceControl1.CustomAppearance.ImageMarginAppearance.Normal.GradientEnd = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.AppearanceControl1.CustomAppearance.ImageMarginAppearance.Normal.GradientMiddle = System.Drawing.Color.FromArgb(CType(CType(154, Byte), Integer), CType(CType(205, Byte), Integer), CType(CType(50, Byte), Integer))
        Me.AppearanceControl1.CustomAppearance.ImageMarginAppearance.Normal.intGradientBegin = -1
        Me.AppearanceControl1.CustomAppearance.ImageMarginAppearance.Normal.intGradientEnd = -1
        Me.AppearanceControl1.CustomAppearance.ImageMarginAppearance.Normal.intGradientMiddle = -6632142
        Me.AppearanceControl1.CustomAppearance.ImageMarginAppearance.Revealed.intGradientBegin = -3416586
        Me.AppearanceControl1.CustomAppearance.ImageMarginAppearance.Revealed.intGradientEnd = -9266217
        Me.AppearanceControl1.CustomAppearance.ImageMarginAppearance.Revealed.intGradientMiddle = -6175239
        Me.AppearanceControl1.CustomAppearance.MenuItemAppearance.Border = System.Drawing.Color.FromArgb(CType(CType(154, Byte), Integer), CType(CType(205, Byte), Integer), CType(CType(50, Byte), Integer))
        Me.AppearanceControl1.CustomAppearance.MenuItemAppearance.intBorder = -6632142
        Me.AppearanceControl1.CustomAppearance.MenuItemAppearance.intPressedGradientBegin = -6632142
        Me.AppearanceControl1.CustomAppearance.MenuItemAppearance.intPressedGradientEnd = -6632142
        Me.AppearanceControl1.CustomAppearance.MenuItemAppearance.intPressedGradientMiddle = -1
        Me.AppearanceControl1.CustomAppearance.MenuItemAppearance.intSelected = -6632142
        Me.AppearanceControl1.CustomAppearance.MenuItemAppearance.intSelectedGradientBegin = -7278960
        Me.AppearanceControl1.CustomAppearance.MenuItemAppearance.intSelectedGradientEnd = 16777215
        Me.AppearanceControl1.CustomAppearance.MenuItemAppearance.PressedGradientBegin = System.Drawing.Color.YellowGreen
        Me.AppearanceControl1.CustomAppearance.MenuItemAppearance.PressedGradientEnd = System.Drawing.Color.YellowGreen
        Me.AppearanceControl1.CustomAppearance.MenuItemAppearance.PressedGradientMiddle = System.Drawing.Color.White
        Me.AppearanceControl1.CustomAppearance.MenuItemAppearance.Selected = System.Drawing.Color.YellowGreen
        Me.AppearanceControl1.CustomAppearance.MenuItemAppearance.SelectedGradientBegin = System.Drawing.Color.LightGreen
        Me.AppearanceControl1.CustomAppearance.MenuItemAppearance.SelectedGradientEnd = System.Drawing.Color.Transparent
        Me.AppearanceControl1.CustomAppearance.MenuStripAppearance.Border = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.AppearanceControl1.CustomAppearance.MenuStripAppearance.GradientBegin = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.AppearanceControl1.CustomAppearance.MenuStripAppearance.GradientEnd = System.Drawing.Color.FromArgb(CType(CType(60, Byte), Integer), CType(CType(179, Byte), Integer), CType(CType(113, Byte), Integer))
        Me.AppearanceControl1.CustomAppearance.MenuStripAppearance.intBorder = -1
        Me.AppearanceControl1.CustomAppearance.MenuStripAppearance.intGradientBegin = -1
        Me.AppearanceControl1.CustomAppearance.MenuStripAppearance.intGradientEnd = -12799119
        Me.AppearanceControl1.CustomAppearance.OverflowButtonAppearance.intGradientBegin = -8408582
        Me.AppearanceControl1.CustomAppearance.OverflowButtonAppearance.intGradientEnd = -16763503
        Me.AppearanceControl1.CustomAppearance.OverflowButtonAppearance.intGradientMiddle = -11370544
        Me.AppearanceControl1.CustomAppearance.RaftingContainerAppearance.intGradientBegin = -6373643
        Me.AppearanceControl1.CustomAppearance.RaftingContainerAppearance.intGradientEnd = -3876102
        Me.AppearanceControl1.CustomAppearance.SeparatorAppearance.intDark = -9794357
        Me.AppearanceControl1.CustomAppearance.SeparatorAppearance.intLight = -919041
        Me.AppearanceControl1.CustomAppearance.StatusStripAppearance.intGradientBegin = -6373643
        Me.AppearanceControl1.CustomAppearance.StatusStripAppearance.intGradientEnd = -3876102
        Me.AppearanceControl1.CustomAppearance.ToolStripAppearance.DropDownBackground = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(240, Byte), Integer))
        Me.AppearanceControl1.CustomAppearance.ToolStripAppearance.intBorder = -12885604
        Me.AppearanceControl1.CustomAppearance.ToolStripAppearance.intContentPanelGradientBegin = -6373643
        Me.AppearanceControl1.CustomAppearance.ToolStripAppearance.intContentPanelGradientEnd = -3876102
        Me.AppearanceControl1.CustomAppearance.ToolStripAppearance.intDropDownBackground = -983056
        Me.AppearanceControl1.CustomAppearance.ToolStripAppearance.intGradientBegin = -1839105
        Me.AppearanceControl1.CustomAppearance.ToolStripAppearance.intGradientEnd = -8674080
        Me.AppearanceControl1.CustomAppearance.ToolStripAppearance.intGradientMiddle = -3415556
        Me.AppearanceControl1.CustomAppearance.ToolStripAppearance.intPanelGradientBegin = -6373643
        Me.AppearanceControl1.CustomAppearance.ToolStripAppearance.intPanelGradientEnd = -3876102
        Me.AppearanceControl1.Preset = TigerMenu.AppearanceControl.enumPresetStyles.Default
        Me.AppearanceControl1.Renderer.RoundedEdges = True
        '
        'CustomizableMenuStrip1
        '
        Me.CustomizableMenuStrip1.Appearance = Me.AppearanceControl1
        Me.CustomizableMenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.MenuItem1, Me.MenuItem67, Me.MenuItem5, Me.MenuItem293, Me.MenuItem20, Me.MenuItem6, Me.MenuItem266})
        Me.CustomizableMenuStrip1.Location = New System.Drawing.Point(0, 0)
        Me.CustomizableMenuStrip1.Name = "CustomizableMenuStrip1"
        Me.CustomizableMenuStrip1.Size = New System.Drawing.Size(799, 24)
        Me.CustomizableMenuStrip1.TabIndex = 3
        Me.CustomizableMenuStrip1.Text = "CustomizableMenuStrip1"
        '
        'MenuItem293
        '
        Me.MenuItem293.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.MenuItem294, Me.MenuItem292, Me.TestToolStripMenuItem})
        Me.MenuItem293.Name = "MenuItem293"
        Me.MenuItem293.Size = New System.Drawing.Size(44, 20)
        Me.MenuItem293.Text = "กราฟ"
        '
        'MenuItem294
        '
        Me.MenuItem294.Image = CType(resources.GetObject("MenuItem294.Image"), System.Drawing.Image)
        Me.MenuItem294.Name = "MenuItem294"
        Me.MenuItem294.Size = New System.Drawing.Size(259, 22)
        Me.MenuItem294.Text = "กราฟแสดงผลรวมการจ่ายเงินเดือนประจำปี"
        '
        'MenuItem292
        '
        Me.MenuItem292.Image = CType(resources.GetObject("MenuItem292.Image"), System.Drawing.Image)
        Me.MenuItem292.Name = "MenuItem292"
        Me.MenuItem292.Size = New System.Drawing.Size(259, 22)
        Me.MenuItem292.Text = "กราฟแสดงผลรวมการจ่ายเงินประจำเดือน"
        '
        'TestToolStripMenuItem
        '
        Me.TestToolStripMenuItem.Name = "TestToolStripMenuItem"
        Me.TestToolStripMenuItem.Size = New System.Drawing.Size(259, 22)
        Me.TestToolStripMenuItem.Text = "test"
        Me.TestToolStripMenuItem.Visible = False
        '
        'MenuItem20
        '
        Me.MenuItem20.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.MenuItem95, Me.MenuItem96, Me.MenuItem92, Me.MenuItem176, Me.MenuItem109, Me.MenuItem107, Me.MenuItem362, Me.MenuItem93, Me.MenuItem94, Me.MenuItem161, Me.MenuItem160, Me.MenuItem162, Me.MenuItem165, Me.MenuItem177, Me.MenuItem270, Me.MenuItem195, Me.MenuItem194, Me.MenuItem196, Me.MenuItem301, Me.MenuItem197, Me.MenuItem90, Me.MenuItem390, Me.MenuItem392, Me.MenuItem203, Me.MenuItem204, Me.MenuItem283, Me.MenuItem365, Me.MenuItem368, Me.MenuItem377, Me.MenuItem378, Me.MenuItem401, Me.MenuItem402, Me.MenuItem405, Me.MenuItem406, Me.MenuItem421, Me.MenuItem411, Me.MenuItem425, Me.MenuItem426, Me.MenuItem427, Me.MenuItem436, Me.MenuItem439, Me.MenuItem440, Me.MenuItem441, Me.MenuItem445, Me.MenuItem446})
        Me.MenuItem20.Name = "MenuItem20"
        Me.MenuItem20.Size = New System.Drawing.Size(58, 20)
        Me.MenuItem20.Text = "เครื่องมือ"
        '
        'MenuItem95
        '
        Me.MenuItem95.Image = CType(resources.GetObject("MenuItem95.Image"), System.Drawing.Image)
        Me.MenuItem95.Name = "MenuItem95"
        Me.MenuItem95.Size = New System.Drawing.Size(318, 22)
        Me.MenuItem95.Text = "ซ่อมแซมฐานข้อมูล"
        Me.MenuItem95.Visible = False
        '
        'MenuItem96
        '
        Me.MenuItem96.Image = CType(resources.GetObject("MenuItem96.Image"), System.Drawing.Image)
        Me.MenuItem96.Name = "MenuItem96"
        Me.MenuItem96.Size = New System.Drawing.Size(318, 22)
        Me.MenuItem96.Text = "โอนย้ายพนักงาน"
        Me.MenuItem96.Visible = False
        '
        'MenuItem92
        '
        Me.MenuItem92.Image = CType(resources.GetObject("MenuItem92.Image"), System.Drawing.Image)
        Me.MenuItem92.Name = "MenuItem92"
        Me.MenuItem92.Size = New System.Drawing.Size(318, 22)
        Me.MenuItem92.Text = "ส่งออกข้อมูล Excel"
        '
        'MenuItem176
        '
        Me.MenuItem176.Image = CType(resources.GetObject("MenuItem176.Image"), System.Drawing.Image)
        Me.MenuItem176.Name = "MenuItem176"
        Me.MenuItem176.Size = New System.Drawing.Size(318, 22)
        Me.MenuItem176.Text = "ส่งออกข้อมูลรายได้สะสม Excel"
        Me.MenuItem176.Visible = False
        '
        'MenuItem109
        '
        Me.MenuItem109.Name = "MenuItem109"
        Me.MenuItem109.Size = New System.Drawing.Size(315, 6)
        '
        'MenuItem107
        '
        Me.MenuItem107.Image = CType(resources.GetObject("MenuItem107.Image"), System.Drawing.Image)
        Me.MenuItem107.Name = "MenuItem107"
        Me.MenuItem107.Size = New System.Drawing.Size(318, 22)
        Me.MenuItem107.Text = "ยืนยันการปรับปรุงข้อมูล"
        '
        'MenuItem362
        '
        Me.MenuItem362.Image = CType(resources.GetObject("MenuItem362.Image"), System.Drawing.Image)
        Me.MenuItem362.Name = "MenuItem362"
        Me.MenuItem362.Size = New System.Drawing.Size(318, 22)
        Me.MenuItem362.Text = "ยืนยันการปรับปรุงข้อมูลค่าลดหย่อนจาก Web"
        '
        'MenuItem93
        '
        Me.MenuItem93.Image = CType(resources.GetObject("MenuItem93.Image"), System.Drawing.Image)
        Me.MenuItem93.Name = "MenuItem93"
        Me.MenuItem93.Size = New System.Drawing.Size(318, 22)
        Me.MenuItem93.Text = "เปลี่ยนรหัสผ่าน"
        '
        'MenuItem94
        '
        Me.MenuItem94.Image = CType(resources.GetObject("MenuItem94.Image"), System.Drawing.Image)
        Me.MenuItem94.Name = "MenuItem94"
        Me.MenuItem94.Size = New System.Drawing.Size(318, 22)
        Me.MenuItem94.Text = "ลบข้อมูลคนลาออก"
        Me.MenuItem94.Visible = False
        '
        'MenuItem161
        '
        Me.MenuItem161.Name = "MenuItem161"
        Me.MenuItem161.Size = New System.Drawing.Size(315, 6)
        '
        'MenuItem160
        '
        Me.MenuItem160.Image = CType(resources.GetObject("MenuItem160.Image"), System.Drawing.Image)
        Me.MenuItem160.Name = "MenuItem160"
        Me.MenuItem160.Size = New System.Drawing.Size(318, 22)
        Me.MenuItem160.Text = "Encrypt Salary"
        Me.MenuItem160.Visible = False
        '
        'MenuItem162
        '
        Me.MenuItem162.Name = "MenuItem162"
        Me.MenuItem162.Size = New System.Drawing.Size(315, 6)
        '
        'MenuItem165
        '
        Me.MenuItem165.Image = CType(resources.GetObject("MenuItem165.Image"), System.Drawing.Image)
        Me.MenuItem165.Name = "MenuItem165"
        Me.MenuItem165.Size = New System.Drawing.Size(318, 22)
        Me.MenuItem165.Text = "คำนวณเงิน Project "
        Me.MenuItem165.Visible = False
        '
        'MenuItem177
        '
        Me.MenuItem177.Image = CType(resources.GetObject("MenuItem177.Image"), System.Drawing.Image)
        Me.MenuItem177.Name = "MenuItem177"
        Me.MenuItem177.Size = New System.Drawing.Size(318, 22)
        Me.MenuItem177.Text = "คำนวณค่า commision ล่วงหน้า"
        Me.MenuItem177.Visible = False
        '
        'MenuItem270
        '
        Me.MenuItem270.Image = CType(resources.GetObject("MenuItem270.Image"), System.Drawing.Image)
        Me.MenuItem270.Name = "MenuItem270"
        Me.MenuItem270.Size = New System.Drawing.Size(318, 22)
        Me.MenuItem270.Text = "คำนวณ Cost Center"
        Me.MenuItem270.Visible = False
        '
        'MenuItem195
        '
        Me.MenuItem195.Name = "MenuItem195"
        Me.MenuItem195.Size = New System.Drawing.Size(315, 6)
        '
        'MenuItem194
        '
        Me.MenuItem194.Image = CType(resources.GetObject("MenuItem194.Image"), System.Drawing.Image)
        Me.MenuItem194.Name = "MenuItem194"
        Me.MenuItem194.Size = New System.Drawing.Size(318, 22)
        Me.MenuItem194.Text = "แก้ไขข้อมูลพนักงานหลังประมวลผล"
        Me.MenuItem194.Visible = False
        '
        'MenuItem196
        '
        Me.MenuItem196.Name = "MenuItem196"
        Me.MenuItem196.Size = New System.Drawing.Size(315, 6)
        '
        'MenuItem301
        '
        Me.MenuItem301.Image = CType(resources.GetObject("MenuItem301.Image"), System.Drawing.Image)
        Me.MenuItem301.Name = "MenuItem301"
        Me.MenuItem301.Size = New System.Drawing.Size(318, 22)
        Me.MenuItem301.Text = "คำนวณค่าครองชีพ"
        Me.MenuItem301.Visible = False
        '
        'MenuItem197
        '
        Me.MenuItem197.Image = CType(resources.GetObject("MenuItem197.Image"), System.Drawing.Image)
        Me.MenuItem197.Name = "MenuItem197"
        Me.MenuItem197.Size = New System.Drawing.Size(318, 22)
        Me.MenuItem197.Text = "ตรวจสอบการใช้งานระบบ"
        '
        'MenuItem90
        '
        Me.MenuItem90.Image = CType(resources.GetObject("MenuItem90.Image"), System.Drawing.Image)
        Me.MenuItem90.Name = "MenuItem90"
        Me.MenuItem90.Size = New System.Drawing.Size(318, 22)
        Me.MenuItem90.Text = "กำหนดหมายเลข ISO"
        '
        'MenuItem390
        '
        Me.MenuItem390.Image = My.Resources.Resources._46
        Me.MenuItem390.Name = "MenuItem390"
        Me.MenuItem390.Size = New System.Drawing.Size(318, 22)
        Me.MenuItem390.Text = "คำนวณเงินคืน5%"
        Me.MenuItem390.Visible = False
        '
        'MenuItem392
        '
        Me.MenuItem392.Image = My.Resources.Resources._46
        Me.MenuItem392.Name = "MenuItem392"
        Me.MenuItem392.Size = New System.Drawing.Size(318, 22)
        Me.MenuItem392.Text = "คำนวณรายได้ประจำ (ค่าเช่าบ้าน)"
        Me.MenuItem392.Visible = False
        '
        'MenuItem203
        '
        Me.MenuItem203.Name = "MenuItem203"
        Me.MenuItem203.Size = New System.Drawing.Size(315, 6)
        '
        'MenuItem204
        '
        Me.MenuItem204.Image = CType(resources.GetObject("MenuItem204.Image"), System.Drawing.Image)
        Me.MenuItem204.Name = "MenuItem204"
        Me.MenuItem204.Size = New System.Drawing.Size(318, 22)
        Me.MenuItem204.Text = "ประเมินผล"
        Me.MenuItem204.Visible = False
        '
        'MenuItem283
        '
        Me.MenuItem283.Image = CType(resources.GetObject("MenuItem283.Image"), System.Drawing.Image)
        Me.MenuItem283.Name = "MenuItem283"
        Me.MenuItem283.Size = New System.Drawing.Size(318, 22)
        Me.MenuItem283.Text = "KPI"
        Me.MenuItem283.Visible = False
        '
        'MenuItem365
        '
        Me.MenuItem365.Image = CType(resources.GetObject("MenuItem365.Image"), System.Drawing.Image)
        Me.MenuItem365.Name = "MenuItem365"
        Me.MenuItem365.Size = New System.Drawing.Size(318, 22)
        Me.MenuItem365.Text = "Sync Database Web"
        Me.MenuItem365.Visible = False
        '
        'MenuItem368
        '
        Me.MenuItem368.Image = CType(resources.GetObject("MenuItem368.Image"), System.Drawing.Image)
        Me.MenuItem368.Name = "MenuItem368"
        Me.MenuItem368.Size = New System.Drawing.Size(318, 22)
        Me.MenuItem368.Text = "โอนข้อมูล WebSlip"
        '
        'MenuItem377
        '
        Me.MenuItem377.Image = CType(resources.GetObject("MenuItem377.Image"), System.Drawing.Image)
        Me.MenuItem377.Name = "MenuItem377"
        Me.MenuItem377.Size = New System.Drawing.Size(318, 22)
        Me.MenuItem377.Text = "คำนวณผลตอบแทนพนักงาน"
        Me.MenuItem377.Visible = False
        '
        'MenuItem378
        '
        Me.MenuItem378.Image = My.Resources.Resources._46
        Me.MenuItem378.Name = "MenuItem378"
        Me.MenuItem378.Size = New System.Drawing.Size(318, 22)
        Me.MenuItem378.Text = "ตรวจสอบพนักงานสำหรับบัญชี"
        Me.MenuItem378.Visible = False
        '
        'MenuItem401
        '
        Me.MenuItem401.Image = CType(resources.GetObject("MenuItem401.Image"), System.Drawing.Image)
        Me.MenuItem401.Name = "MenuItem401"
        Me.MenuItem401.Size = New System.Drawing.Size(318, 22)
        Me.MenuItem401.Text = "ส่งข้อมูลออก Word / เอกสาร / หนังสือรับรอง ต่างๆ"
        Me.MenuItem401.Visible = False
        '
        'MenuItem402
        '
        Me.MenuItem402.Image = My.Resources.Resources._1352949949_Report
        Me.MenuItem402.Name = "MenuItem402"
        Me.MenuItem402.Size = New System.Drawing.Size(318, 22)
        Me.MenuItem402.Text = "Cost Velmora"
        Me.MenuItem402.Visible = False
        '
        'MenuItem405
        '
        Me.MenuItem405.Image = My.Resources.Resources._46
        Me.MenuItem405.Name = "MenuItem405"
        Me.MenuItem405.Size = New System.Drawing.Size(318, 22)
        Me.MenuItem405.Text = "คำนวณเงินพิเศษวันอาทิตย์"
        Me.MenuItem405.Visible = False
        '
        'MenuItem406
        '
        Me.MenuItem406.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.MenuItem407, Me.MenuItem410, Me.MenuItem408, Me.MenuItem409})
        Me.MenuItem406.Image = CType(resources.GetObject("MenuItem406.Image"), System.Drawing.Image)
        Me.MenuItem406.Name = "MenuItem406"
        Me.MenuItem406.Size = New System.Drawing.Size(318, 22)
        Me.MenuItem406.Text = "การคำนวณค่าอุบัติเหตุ"
        Me.MenuItem406.Visible = False
        '
        'MenuItem407
        '
        Me.MenuItem407.Image = CType(resources.GetObject("MenuItem407.Image"), System.Drawing.Image)
        Me.MenuItem407.Name = "MenuItem407"
        Me.MenuItem407.Size = New System.Drawing.Size(244, 22)
        Me.MenuItem407.Text = "บันทึกข้อมูลการเกิดอุบัติเหตุ"
        '
        'MenuItem410
        '
        Me.MenuItem410.Image = CType(resources.GetObject("MenuItem410.Image"), System.Drawing.Image)
        Me.MenuItem410.Name = "MenuItem410"
        Me.MenuItem410.Size = New System.Drawing.Size(244, 22)
        Me.MenuItem410.Text = "ส่งข้อมูลการเกิดอุบัติเหตุเข้ารายการหัก"
        '
        'MenuItem408
        '
        Me.MenuItem408.Image = My.Resources.Resources._1352949949_Report
        Me.MenuItem408.Name = "MenuItem408"
        Me.MenuItem408.Size = New System.Drawing.Size(244, 22)
        Me.MenuItem408.Text = "รายงานการคำนวณค่าอุบัติเหตุ"
        '
        'MenuItem409
        '
        Me.MenuItem409.Image = My.Resources.Resources._1352949949_Report
        Me.MenuItem409.Name = "MenuItem409"
        Me.MenuItem409.Size = New System.Drawing.Size(244, 22)
        Me.MenuItem409.Text = "รายงานการชำระค่าอุบัติเหตุ"
        '
        'MenuItem421
        '
        Me.MenuItem421.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.MenuItem422, Me.MenuItem423, Me.MenuItem424})
        Me.MenuItem421.Image = My.Resources.Resources.tag_blue_edit
        Me.MenuItem421.Name = "MenuItem421"
        Me.MenuItem421.Size = New System.Drawing.Size(318, 22)
        Me.MenuItem421.Text = "เงินค้ำประกัน"
        Me.MenuItem421.Visible = False
        '
        'MenuItem422
        '
        Me.MenuItem422.Image = My.Resources.Resources.sign_up_icon
        Me.MenuItem422.Name = "MenuItem422"
        Me.MenuItem422.Size = New System.Drawing.Size(196, 22)
        Me.MenuItem422.Text = "บันทึกข้อมูลเงินค้ำประกัน"
        '
        'MenuItem423
        '
        Me.MenuItem423.Image = My.Resources.Resources._35
        Me.MenuItem423.Name = "MenuItem423"
        Me.MenuItem423.Size = New System.Drawing.Size(196, 22)
        Me.MenuItem423.Text = "Import ข้อมูลเงินค้ำประกัน"
        '
        'MenuItem424
        '
        Me.MenuItem424.Image = My.Resources.Resources.monitor_edit
        Me.MenuItem424.Name = "MenuItem424"
        Me.MenuItem424.Size = New System.Drawing.Size(196, 22)
        Me.MenuItem424.Text = "ตรวจสอบยอดเงินค้ำประกัน"
        '
        'MenuItem411
        '
        Me.MenuItem411.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.MenuItem416, Me.MenuItem412, Me.MenuItem413, Me.MenuItem414, Me.MenuItem415, Me.MenuItem417})
        Me.MenuItem411.Image = My.Resources.Resources.sign_up_icon
        Me.MenuItem411.Name = "MenuItem411"
        Me.MenuItem411.Size = New System.Drawing.Size(318, 22)
        Me.MenuItem411.Text = "Promotion"
        Me.MenuItem411.Visible = False
        '
        'MenuItem416
        '
        Me.MenuItem416.Image = My.Resources.Resources.open_folder_accept
        Me.MenuItem416.Name = "MenuItem416"
        Me.MenuItem416.Size = New System.Drawing.Size(282, 22)
        Me.MenuItem416.Text = "Import ระดับพนักงานเริ่มต้น"
        '
        'MenuItem412
        '
        Me.MenuItem412.Image = My.Resources.Resources.Configuration_Settings_icon
        Me.MenuItem412.Name = "MenuItem412"
        Me.MenuItem412.Size = New System.Drawing.Size(282, 22)
        Me.MenuItem412.Text = "ตั้งค่าการพิจารณาจากประสบการณ์หรืออายุงาน"
        '
        'MenuItem413
        '
        Me.MenuItem413.Image = My.Resources.Resources._35
        Me.MenuItem413.Name = "MenuItem413"
        Me.MenuItem413.Size = New System.Drawing.Size(282, 22)
        Me.MenuItem413.Text = "Import Grade"
        '
        'MenuItem414
        '
        Me.MenuItem414.Image = My.Resources.Resources.bibdek_icon
        Me.MenuItem414.Name = "MenuItem414"
        Me.MenuItem414.Size = New System.Drawing.Size(282, 22)
        Me.MenuItem414.Text = "บันทึกประสบการณ์การทำงานจากที่อื่น"
        '
        'MenuItem415
        '
        Me.MenuItem415.Image = My.Resources.Resources.monitor_edit
        Me.MenuItem415.Name = "MenuItem415"
        Me.MenuItem415.Size = New System.Drawing.Size(282, 22)
        Me.MenuItem415.Text = "ตรวจสอบข้อมูลการพิจารณาผลการประเมิน"
        '
        'MenuItem417
        '
        Me.MenuItem417.Image = My.Resources.Resources.tag_blue_edit
        Me.MenuItem417.Name = "MenuItem417"
        Me.MenuItem417.Size = New System.Drawing.Size(282, 22)
        Me.MenuItem417.Text = "ผลการประเมิน Promotion"
        '
        'MenuItem425
        '
        Me.MenuItem425.Image = My.Resources.Resources.sign_up_icon
        Me.MenuItem425.Name = "MenuItem425"
        Me.MenuItem425.Size = New System.Drawing.Size(318, 22)
        Me.MenuItem425.Text = "PAYBACK CALCULATION AUDIT"
        Me.MenuItem425.Visible = False
        '
        'MenuItem426
        '
        Me.MenuItem426.Image = My.Resources.Resources.bibdek_icon
        Me.MenuItem426.Name = "MenuItem426"
        Me.MenuItem426.Size = New System.Drawing.Size(318, 22)
        Me.MenuItem426.Text = "Setting Allowance Plastic"
        Me.MenuItem426.Visible = False
        '
        'MenuItem427
        '
        Me.MenuItem427.Image = My.Resources.Resources.sign_up_icon
        Me.MenuItem427.Name = "MenuItem427"
        Me.MenuItem427.Size = New System.Drawing.Size(318, 22)
        Me.MenuItem427.Text = "ตรวจสอบข้อมูลหลังการประมวลผล กยศ./กรอ."
        '
        'MenuItem436
        '
        Me.MenuItem436.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.MenuItem437, Me.MenuItem438})
        Me.MenuItem436.Image = My.Resources.Resources.monitor_edit
        Me.MenuItem436.Name = "MenuItem436"
        Me.MenuItem436.Size = New System.Drawing.Size(318, 22)
        Me.MenuItem436.Text = "คำนวณเงินสะสมบริษัท"
        Me.MenuItem436.Visible = False
        '
        'MenuItem437
        '
        Me.MenuItem437.Image = My.Resources.Resources.monitor_edit
        Me.MenuItem437.Name = "MenuItem437"
        Me.MenuItem437.Size = New System.Drawing.Size(207, 22)
        Me.MenuItem437.Text = "คำนวณเงินสะสมบริษัท"
        '
        'MenuItem438
        '
        Me.MenuItem438.Image = My.Resources.Resources._1352949949_Report
        Me.MenuItem438.Name = "MenuItem438"
        Me.MenuItem438.Size = New System.Drawing.Size(207, 22)
        Me.MenuItem438.Text = "รายงานยอดกองทุนบริษัทสะสม"
        '
        'MenuItem439
        '
        Me.MenuItem439.Image = My.Resources.Resources._35
        Me.MenuItem439.Name = "MenuItem439"
        Me.MenuItem439.Size = New System.Drawing.Size(318, 22)
        Me.MenuItem439.Text = "รับข้อมูลเงินกู้_Zaltatro"
        Me.MenuItem439.Visible = False
        '
        'MenuItem440
        '
        Me.MenuItem440.Image = My.Resources.Resources.monitor_edit
        Me.MenuItem440.Name = "MenuItem440"
        Me.MenuItem440.Size = New System.Drawing.Size(318, 22)
        Me.MenuItem440.Text = "คำนวณหักเงินรายได้ประจำ"
        Me.MenuItem440.Visible = False
        '
        'MenuItem441
        '
        Me.MenuItem441.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.MenuItem442, Me.MenuItem443})
        Me.MenuItem441.Image = My.Resources.Resources.monitor_edit
        Me.MenuItem441.Name = "MenuItem441"
        Me.MenuItem441.Size = New System.Drawing.Size(318, 22)
        Me.MenuItem441.Text = "คำนวณ_Tessaly"
        Me.MenuItem441.Visible = False
        '
        'MenuItem442
        '
        Me.MenuItem442.Image = My.Resources.Resources.tag_blue_edit
        Me.MenuItem442.Name = "MenuItem442"
        Me.MenuItem442.Size = New System.Drawing.Size(219, 22)
        Me.MenuItem442.Text = "คำนวณการปรับเงินเดือน_Tessaly"
        '
        'MenuItem443
        '
        Me.MenuItem443.Image = My.Resources.Resources.tag_blue_edit
        Me.MenuItem443.Name = "MenuItem443"
        Me.MenuItem443.Size = New System.Drawing.Size(219, 22)
        Me.MenuItem443.Text = "คำนวณโบนัส_Tessaly"
        '
        'MenuItem445
        '
        Me.MenuItem445.Image = My.Resources.Resources.monitor_edit
        Me.MenuItem445.Name = "MenuItem445"
        Me.MenuItem445.Size = New System.Drawing.Size(318, 22)
        Me.MenuItem445.Text = "ตรวจสอบข้อมูลสหกรณ์ออมทรัพย์garvevel (ยอดสะสม)"
        Me.MenuItem445.Visible = False
        '
        'MenuItem446
        '
        Me.MenuItem446.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.MenuItem447, Me.MenuItem448})
        Me.MenuItem446.Image = My.Resources.Resources.monitor_edit
        Me.MenuItem446.Name = "MenuItem446"
        Me.MenuItem446.Size = New System.Drawing.Size(318, 22)
        Me.MenuItem446.Text = "API Import / API Export"
        Me.MenuItem446.Visible = False
        '
        'MenuItem447
        '
        Me.MenuItem447.Image = My.Resources.Resources._35
        Me.MenuItem447.Name = "MenuItem447"
        Me.MenuItem447.Size = New System.Drawing.Size(131, 22)
        Me.MenuItem447.Text = "API Import"
        '
        'MenuItem448
        '
        Me.MenuItem448.Image = My.Resources.Resources.sign_up_icon
        Me.MenuItem448.Name = "MenuItem448"
        Me.MenuItem448.Size = New System.Drawing.Size(131, 22)
        Me.MenuItem448.Text = "API Export"
        '
        'MenuItem6
        '
        Me.MenuItem6.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.MenuItem8, Me.MenuItem78, Me.MenuItem76, Me.MenuItem280, Me.MenuItem9, Me.MenuItem74, Me.MenuItem79, Me.MenuItem299, Me.MenuItem133, Me.MenuItem148, Me.MenuItem444, Me.MenuItem373, Me.MenuItem326, Me.MenuItem389, Me.MenuItem134, Me.MenuItem351, Me.MenuItem352, Me.MenuItem353, Me.MenuItem144, Me.MenuItem145, Me.MenuItem312, Me.MenuItem311, Me.MenuItem316, Me.MenuItem317, Me.MenuItem322, Me.MenuItem323, Me.MenuItem381, Me.MenuItem403, Me.MenuItem428, Me.MenuItem313, Me.MenuItem91, Me.MenuItem10, Me.MenuItem201, Me.MenuItem163, Me.MenuItem61, Me.MenuItem309, Me.MenuItem344, Me.MenuItem82, Me.MenuItem151, Me.MenuItem29})
        Me.MenuItem6.Name = "MenuItem6"
        Me.MenuItem6.Size = New System.Drawing.Size(74, 20)
        Me.MenuItem6.Text = "การติดตั้งค่า"
        '
        'MenuItem8
        '
        Me.MenuItem8.Image = CType(resources.GetObject("MenuItem8.Image"), System.Drawing.Image)
        Me.MenuItem8.Name = "MenuItem8"
        Me.MenuItem8.Size = New System.Drawing.Size(305, 22)
        Me.MenuItem8.Text = "ตั้งค่าบริษัท"
        '
        'MenuItem78
        '
        Me.MenuItem78.Enabled = False
        Me.MenuItem78.Name = "MenuItem78"
        Me.MenuItem78.Size = New System.Drawing.Size(305, 22)
        Me.MenuItem78.Text = "ตั้งค่าหมายเลขรายงาน"
        Me.MenuItem78.Visible = False
        '
        'MenuItem76
        '
        Me.MenuItem76.Enabled = False
        Me.MenuItem76.Name = "MenuItem76"
        Me.MenuItem76.Size = New System.Drawing.Size(305, 22)
        Me.MenuItem76.Text = "ตั้งค่าประเภทการจ่ายเงิน"
        Me.MenuItem76.Visible = False
        '
        'MenuItem280
        '
        Me.MenuItem280.Image = CType(resources.GetObject("MenuItem280.Image"), System.Drawing.Image)
        Me.MenuItem280.Name = "MenuItem280"
        Me.MenuItem280.Size = New System.Drawing.Size(305, 22)
        Me.MenuItem280.Text = "กำหนดวันที่กองทุน"
        Me.MenuItem280.Visible = False
        '
        'MenuItem9
        '
        Me.MenuItem9.Name = "MenuItem9"
        Me.MenuItem9.Size = New System.Drawing.Size(302, 6)
        '
        'MenuItem74
        '
        Me.MenuItem74.Image = CType(resources.GetObject("MenuItem74.Image"), System.Drawing.Image)
        Me.MenuItem74.Name = "MenuItem74"
        Me.MenuItem74.Size = New System.Drawing.Size(305, 22)
        Me.MenuItem74.Text = "บันทึกรายได้สะสมเดิม"
        '
        'MenuItem79
        '
        Me.MenuItem79.Image = CType(resources.GetObject("MenuItem79.Image"), System.Drawing.Image)
        Me.MenuItem79.Name = "MenuItem79"
        Me.MenuItem79.Size = New System.Drawing.Size(305, 22)
        Me.MenuItem79.Text = "บันทึกกองทุนสำรองเลี้ยงชีพ(ยอดสะสม)"
        '
        'MenuItem299
        '
        Me.MenuItem299.Image = CType(resources.GetObject("MenuItem299.Image"), System.Drawing.Image)
        Me.MenuItem299.Name = "MenuItem299"
        Me.MenuItem299.Size = New System.Drawing.Size(305, 22)
        Me.MenuItem299.Text = "บันทึกกองทุนโครงการพิเศษ callalio (ยอดสะสม)"
        Me.MenuItem299.Visible = False
        '
        'MenuItem133
        '
        Me.MenuItem133.Image = CType(resources.GetObject("MenuItem133.Image"), System.Drawing.Image)
        Me.MenuItem133.Name = "MenuItem133"
        Me.MenuItem133.Size = New System.Drawing.Size(305, 22)
        Me.MenuItem133.Text = "Import รายได้สะสมเดิม"
        '
        'MenuItem148
        '
        Me.MenuItem148.Enabled = False
        Me.MenuItem148.Image = CType(resources.GetObject("MenuItem148.Image"), System.Drawing.Image)
        Me.MenuItem148.Name = "MenuItem148"
        Me.MenuItem148.Size = New System.Drawing.Size(305, 22)
        Me.MenuItem148.Text = "Import ข้อมูลหลังประมวลผล"
        '
        'MenuItem444
        '
        Me.MenuItem444.Image = My.Resources.Resources._35
        Me.MenuItem444.Name = "MenuItem444"
        Me.MenuItem444.Size = New System.Drawing.Size(305, 22)
        Me.MenuItem444.Text = "Import ข้อมูลหลังประมวลผล_Dorravel"
        Me.MenuItem444.Visible = False
        '
        'MenuItem373
        '
        Me.MenuItem373.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.MenuItem374, Me.MenuItem375})
        Me.MenuItem373.Image = CType(resources.GetObject("MenuItem373.Image"), System.Drawing.Image)
        Me.MenuItem373.Name = "MenuItem373"
        Me.MenuItem373.Size = New System.Drawing.Size(305, 22)
        Me.MenuItem373.Text = "เงินสะสมหุ้น (syvanor)"
        Me.MenuItem373.Visible = False
        '
        'MenuItem374
        '
        Me.MenuItem374.Image = CType(resources.GetObject("MenuItem374.Image"), System.Drawing.Image)
        Me.MenuItem374.Name = "MenuItem374"
        Me.MenuItem374.Size = New System.Drawing.Size(202, 22)
        Me.MenuItem374.Text = "Import จำนวนเงินเพื่อซื้อหุ้น"
        '
        'MenuItem375
        '
        Me.MenuItem375.Image = CType(resources.GetObject("MenuItem375.Image"), System.Drawing.Image)
        Me.MenuItem375.Name = "MenuItem375"
        Me.MenuItem375.Size = New System.Drawing.Size(202, 22)
        Me.MenuItem375.Text = "ตรวจสอบยอดเงินสะสมหุ้น"
        '
        'MenuItem326
        '
        Me.MenuItem326.Image = CType(resources.GetObject("MenuItem326.Image"), System.Drawing.Image)
        Me.MenuItem326.Name = "MenuItem326"
        Me.MenuItem326.Size = New System.Drawing.Size(305, 22)
        Me.MenuItem326.Text = "Import ค่าลดหย่อนพนักงาน"
        '
        'MenuItem389
        '
        Me.MenuItem389.Image = CType(resources.GetObject("MenuItem389.Image"), System.Drawing.Image)
        Me.MenuItem389.Name = "MenuItem389"
        Me.MenuItem389.Size = New System.Drawing.Size(305, 22)
        Me.MenuItem389.Text = "Import ข้อมูลหลังประมวลผล (F_N)"
        Me.MenuItem389.Visible = False
        '
        'MenuItem134
        '
        Me.MenuItem134.Name = "MenuItem134"
        Me.MenuItem134.Size = New System.Drawing.Size(302, 6)
        '
        'MenuItem351
        '
        Me.MenuItem351.Image = CType(resources.GetObject("MenuItem351.Image"), System.Drawing.Image)
        Me.MenuItem351.Name = "MenuItem351"
        Me.MenuItem351.Size = New System.Drawing.Size(305, 22)
        Me.MenuItem351.Text = "ตั้งค่าการหักเงินสมทบ(pritetix)"
        Me.MenuItem351.Visible = False
        '
        'MenuItem352
        '
        Me.MenuItem352.Image = CType(resources.GetObject("MenuItem352.Image"), System.Drawing.Image)
        Me.MenuItem352.Name = "MenuItem352"
        Me.MenuItem352.Size = New System.Drawing.Size(305, 22)
        Me.MenuItem352.Text = "บันทึกยอดเงินสะสมบริษัท(pritetix)(ยอดสะสม)"
        Me.MenuItem352.Visible = False
        '
        'MenuItem353
        '
        Me.MenuItem353.Name = "MenuItem353"
        Me.MenuItem353.Size = New System.Drawing.Size(302, 6)
        Me.MenuItem353.Visible = False
        '
        'MenuItem144
        '
        Me.MenuItem144.Image = CType(resources.GetObject("MenuItem144.Image"), System.Drawing.Image)
        Me.MenuItem144.Name = "MenuItem144"
        Me.MenuItem144.Size = New System.Drawing.Size(305, 22)
        Me.MenuItem144.Text = "กำหนดเงินเดือนต่างประเทศ"
        Me.MenuItem144.Visible = False
        '
        'MenuItem145
        '
        Me.MenuItem145.Name = "MenuItem145"
        Me.MenuItem145.Size = New System.Drawing.Size(302, 6)
        Me.MenuItem145.Visible = False
        '
        'MenuItem312
        '
        Me.MenuItem312.Image = CType(resources.GetObject("MenuItem312.Image"), System.Drawing.Image)
        Me.MenuItem312.Name = "MenuItem312"
        Me.MenuItem312.Size = New System.Drawing.Size(305, 22)
        Me.MenuItem312.Text = "บันทึกบัญชีจากรายงานการจ่ายเงินเดือน"
        Me.MenuItem312.Visible = False
        '
        'MenuItem311
        '
        Me.MenuItem311.Image = CType(resources.GetObject("MenuItem311.Image"), System.Drawing.Image)
        Me.MenuItem311.Name = "MenuItem311"
        Me.MenuItem311.Size = New System.Drawing.Size(305, 22)
        Me.MenuItem311.Text = "ตั้งค่ารหัสฝ่ายจากบัญชี"
        Me.MenuItem311.Visible = False
        '
        'MenuItem316
        '
        Me.MenuItem316.Image = CType(resources.GetObject("MenuItem316.Image"), System.Drawing.Image)
        Me.MenuItem316.Name = "MenuItem316"
        Me.MenuItem316.Size = New System.Drawing.Size(305, 22)
        Me.MenuItem316.Text = "ตั้งค่ารายการได้/รายการหัก ให้สอดคล้องกับบัญชี"
        Me.MenuItem316.Visible = False
        '
        'MenuItem317
        '
        Me.MenuItem317.Image = CType(resources.GetObject("MenuItem317.Image"), System.Drawing.Image)
        Me.MenuItem317.Name = "MenuItem317"
        Me.MenuItem317.Size = New System.Drawing.Size(305, 22)
        Me.MenuItem317.Text = "ตั้งค่ารหัส Cost Center"
        Me.MenuItem317.Visible = False
        '
        'MenuItem322
        '
        Me.MenuItem322.Image = CType(resources.GetObject("MenuItem322.Image"), System.Drawing.Image)
        Me.MenuItem322.Name = "MenuItem322"
        Me.MenuItem322.Size = New System.Drawing.Size(305, 22)
        Me.MenuItem322.Text = "ตั้งค่ารายการได้/รายการหัก ให้สอดคล้องกับ Axapta"
        Me.MenuItem322.Visible = False
        '
        'MenuItem323
        '
        Me.MenuItem323.Image = CType(resources.GetObject("MenuItem323.Image"), System.Drawing.Image)
        Me.MenuItem323.Name = "MenuItem323"
        Me.MenuItem323.Size = New System.Drawing.Size(305, 22)
        Me.MenuItem323.Text = "ตั้งค่ารหัส DepartmentCode"
        Me.MenuItem323.Visible = False
        '
        'MenuItem381
        '
        Me.MenuItem381.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.MenuItem382, Me.MenuItem383, Me.MenuItem384})
        Me.MenuItem381.Image = CType(resources.GetObject("MenuItem381.Image"), System.Drawing.Image)
        Me.MenuItem381.Name = "MenuItem381"
        Me.MenuItem381.Size = New System.Drawing.Size(305, 22)
        Me.MenuItem381.Text = "Import Data PosNet"
        Me.MenuItem381.Visible = False
        '
        'MenuItem382
        '
        Me.MenuItem382.Image = CType(resources.GetObject("MenuItem382.Image"), System.Drawing.Image)
        Me.MenuItem382.Name = "MenuItem382"
        Me.MenuItem382.Size = New System.Drawing.Size(257, 22)
        Me.MenuItem382.Text = "Import Data PosNet"
        '
        'MenuItem383
        '
        Me.MenuItem383.Image = My.Resources.Resources._1352949949_Report
        Me.MenuItem383.Name = "MenuItem383"
        Me.MenuItem383.Size = New System.Drawing.Size(257, 22)
        Me.MenuItem383.Text = "รายงานการใช้งานบัตรแบบแยกรายละเอียด"
        '
        'MenuItem384
        '
        Me.MenuItem384.Image = My.Resources.Resources._1352949949_Report
        Me.MenuItem384.Name = "MenuItem384"
        Me.MenuItem384.Size = New System.Drawing.Size(257, 22)
        Me.MenuItem384.Text = "รายงานการใช้บัตรส่วนลด"
        '
        'MenuItem403
        '
        Me.MenuItem403.Image = CType(resources.GetObject("MenuItem403.Image"), System.Drawing.Image)
        Me.MenuItem403.Name = "MenuItem403"
        Me.MenuItem403.Size = New System.Drawing.Size(305, 22)
        Me.MenuItem403.Text = "Import Commission KP"
        Me.MenuItem403.Visible = False
        '
        'MenuItem428
        '
        Me.MenuItem428.Image = My.Resources.Resources.tag_blue_edit
        Me.MenuItem428.Name = "MenuItem428"
        Me.MenuItem428.Size = New System.Drawing.Size(305, 22)
        Me.MenuItem428.Text = "ตั้งค่าลำดับ Allocate Salary"
        Me.MenuItem428.Visible = False
        '
        'MenuItem313
        '
        Me.MenuItem313.Name = "MenuItem313"
        Me.MenuItem313.Size = New System.Drawing.Size(302, 6)
        Me.MenuItem313.Visible = False
        '
        'MenuItem91
        '
        Me.MenuItem91.Image = CType(resources.GetObject("MenuItem91.Image"), System.Drawing.Image)
        Me.MenuItem91.Name = "MenuItem91"
        Me.MenuItem91.Size = New System.Drawing.Size(305, 22)
        Me.MenuItem91.Text = "Import ข้อมูลระบบเงินเดือน"
        '
        'MenuItem10
        '
        Me.MenuItem10.Image = CType(resources.GetObject("MenuItem10.Image"), System.Drawing.Image)
        Me.MenuItem10.Name = "MenuItem10"
        Me.MenuItem10.Size = New System.Drawing.Size(305, 22)
        Me.MenuItem10.Text = "ตั้งค่าข้อมูลแต่ละคน"
        '
        'MenuItem201
        '
        Me.MenuItem201.Image = CType(resources.GetObject("MenuItem201.Image"), System.Drawing.Image)
        Me.MenuItem201.Name = "MenuItem201"
        Me.MenuItem201.Size = New System.Drawing.Size(305, 22)
        Me.MenuItem201.Text = "การตั้งค่าอัตราค่าธรรมเนียมธนาคาร"
        '
        'MenuItem163
        '
        Me.MenuItem163.Image = CType(resources.GetObject("MenuItem163.Image"), System.Drawing.Image)
        Me.MenuItem163.Name = "MenuItem163"
        Me.MenuItem163.Size = New System.Drawing.Size(305, 22)
        Me.MenuItem163.Text = "ตั้งค่ารายงานคิดภาษี / ปกส. / กองทุน"
        Me.MenuItem163.Visible = False
        '
        'MenuItem61
        '
        Me.MenuItem61.Image = CType(resources.GetObject("MenuItem61.Image"), System.Drawing.Image)
        Me.MenuItem61.Name = "MenuItem61"
        Me.MenuItem61.Size = New System.Drawing.Size(305, 22)
        Me.MenuItem61.Text = "ตั้งค่ารหัสรายการได้ / รายการหัก "
        Me.MenuItem61.Visible = False
        '
        'MenuItem309
        '
        Me.MenuItem309.Image = CType(resources.GetObject("MenuItem309.Image"), System.Drawing.Image)
        Me.MenuItem309.Name = "MenuItem309"
        Me.MenuItem309.Size = New System.Drawing.Size(305, 22)
        Me.MenuItem309.Text = "ตั้งค่ารายการได้ประจำผูกกับตำแหน่ง (Obnedor)"
        Me.MenuItem309.Visible = False
        '
        'MenuItem344
        '
        Me.MenuItem344.Image = CType(resources.GetObject("MenuItem344.Image"), System.Drawing.Image)
        Me.MenuItem344.Name = "MenuItem344"
        Me.MenuItem344.Size = New System.Drawing.Size(305, 22)
        Me.MenuItem344.Text = "ตั้งค่าการใช้งวดอัตโนมัติ"
        Me.MenuItem344.Visible = False
        '
        'MenuItem82
        '
        Me.MenuItem82.Name = "MenuItem82"
        Me.MenuItem82.Size = New System.Drawing.Size(302, 6)
        '
        'MenuItem151
        '
        Me.MenuItem151.Image = CType(resources.GetObject("MenuItem151.Image"), System.Drawing.Image)
        Me.MenuItem151.Name = "MenuItem151"
        Me.MenuItem151.Size = New System.Drawing.Size(305, 22)
        Me.MenuItem151.Text = "Default Company"
        Me.MenuItem151.Visible = False
        '
        'MenuItem29
        '
        Me.MenuItem29.Image = CType(resources.GetObject("MenuItem29.Image"), System.Drawing.Image)
        Me.MenuItem29.Name = "MenuItem29"
        Me.MenuItem29.Size = New System.Drawing.Size(305, 22)
        Me.MenuItem29.Text = "เกี่ยวกับโปรแกรม"
        '
        'MenuItem266
        '
        Me.MenuItem266.Name = "MenuItem266"
        Me.MenuItem266.Size = New System.Drawing.Size(107, 20)
        Me.MenuItem266.Text = "Delete Employee"
        Me.MenuItem266.Visible = False
        '
        'ขอมลการทำงานToolStripMenuItem
        '
        Me.ขอมลการทำงานToolStripMenuItem.Name = "ขอมลการทำงานToolStripMenuItem"
        Me.ขอมลการทำงานToolStripMenuItem.Size = New System.Drawing.Size(32, 19)
        '
        'ขอมลทะเบยนประวตToolStripMenuItem
        '
        Me.ขอมลทะเบยนประวตToolStripMenuItem.Name = "ขอมลทะเบยนประวตToolStripMenuItem"
        Me.ขอมลทะเบยนประวตToolStripMenuItem.Size = New System.Drawing.Size(32, 19)
        '
        'ขอมลทะเบยนประวตพนกงานลาออกToolStripMenuItem
        '
        Me.ขอมลทะเบยนประวตพนกงานลาออกToolStripMenuItem.Name = "ขอมลทะเบยนประวตพนกงานลาออกToolStripMenuItem"
        Me.ขอมลทะเบยนประวตพนกงานลาออกToolStripMenuItem.Size = New System.Drawing.Size(32, 19)
        '
        'ตรวจสอบเลขทบญชToolStripMenuItem
        '
        Me.ตรวจสอบเลขทบญชToolStripMenuItem.Name = "ตรวจสอบเลขทบญชToolStripMenuItem"
        Me.ตรวจสอบเลขทบญชToolStripMenuItem.Size = New System.Drawing.Size(32, 19)
        '
        'frmMainCyber
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Inherit
        Me.BackgroundImage = CType(resources.GetObject("$this.BackgroundImage"), System.Drawing.Image)
        Me.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.ClientSize = New System.Drawing.Size(799, 536)
        Me.Controls.Add(Me.CustomizableMenuStrip1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.IsMdiContainer = True
        Me.Name = "frmMainCyber"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "ระบบเงินเดือน / สวัสดิการ"
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        Me.CustomizableMenuStrip1.ResumeLayout(False)
        Me.CustomizableMenuStrip1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
