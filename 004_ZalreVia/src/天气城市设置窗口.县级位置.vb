Partial Public Class 天气城市设置窗口
    Inherits SkinForm.CCWin.MainForm

#Region "获取县级起始和结束位"

    ''' <summary>
    ''' Sets 县开始 and 县结束 to the county-list positions for the named city. Every case chains onto the
    ''' one before it: each city's start equals the previous city's end, so the ranges run unbroken
    ''' from 0 to 2581 in case order. Adding, removing or moving a county anywhere in the list
    ''' shifts every number after it, so all later cases must be renumbered together.
    ''' </summary>
    Private Sub 获取县级起始和结束位(ByVal 城市名称 As String)

        ' Cases are tested top to bottom and the first exact string match wins. A name with extra
        ' whitespace or a suffix such as 市 matches nothing and falls through to Case Else. A
        ' second Case with a name already listed would never run.
        Select Case 城市名称
            ' The first city starts at 0, so positions index the county list from its first entry.
            ' For 北京 the width is 21 - 0 = 21 counties.
            Case "北京"
                县开始 = 0
                县结束 = 21
            ' Measured as end minus start, 上海 spans 36 - 21 = 15 positions. It begins exactly
            ' where 北京 stopped, so no position is shared or skipped between the two.
            Case "上海"
                县开始 = 21
                县结束 = 36
            Case "天津"
                县开始 = 36
                县结束 = 50
            ' 重庆 spans 87 - 50 = 37 positions, the widest span any case in this Select sets. 三亚 at
            ' 23, and 北京 and 保定 at 21, come next.
            Case "重庆"
                县开始 = 50
                县结束 = 87
            ' 香港 runs from 87 to 92, five positions. Its end of 92 becomes the start of 澳门, which
            ' covers only the single position after it.
            Case "香港"
                县开始 = 87
                县结束 = 92
            ' The span width is end minus start. Here 93 - 92 = 1, so exactly one county is
            ' offered. 乌海, 莱芜, 克拉玛依, 阿拉尔, 济源, 鄂州, 神农架, 天门, 仙桃, 潜江, 铜陵, 深圳, 东莞 and 中山 are also one
            ' wide.
            Case "澳门"
                县开始 = 92
                县结束 = 93
            ' The block from 哈尔滨 to 双鸭山 covers positions 93 to 177. Each city's start is the
            ' previous city's end.
            Case "哈尔滨"
                县开始 = 93
                县结束 = 106
            ' 齐齐哈尔 picks up at 106, the end set for 哈尔滨, and spans 10 positions. A spelling that
            ' differs from this literal in any character reaches Case Else instead.
            Case "齐齐哈尔"
                县开始 = 106
                县结束 = 116
            Case "牡丹江"
                县开始 = 116
                县结束 = 123
            Case "佳木斯"
                县开始 = 123
                县结束 = 130
            Case "绥化"
                县开始 = 130
                县结束 = 140
            Case "黑河"
                县开始 = 140
                县结束 = 146
            ' 大兴安岭 covers 154 - 146 = 8 positions. Its end of 154 is where 伊春 begins.
            Case "大兴安岭"
                县开始 = 146
                县结束 = 154
            Case "伊春"
                县开始 = 154
                县结束 = 159
            Case "大庆"
                县开始 = 159
                县结束 = 164
            ' 七台河 is two positions wide, 164 to 166, one of the narrowest spans in its block.
            Case "七台河"
                县开始 = 164
                县结束 = 166
            Case "鸡西"
                县开始 = 166
                县结束 = 170
            Case "鹤岗"
                县开始 = 170
                县结束 = 173
            ' 双鸭山 closes its block at 177, which 长春 then opens with. The block total of 177 - 93 =
            ' 84 equals the sum of the thirteen widths from 哈尔滨 (13) down to 双鸭山 (4), so changing
            ' one width changes that total too.
            Case "双鸭山"
                县开始 = 173
                县结束 = 177
            ' The block from 长春 to 白山 covers positions 177 to 231.
            Case "长春"
                县开始 = 177
                县结束 = 183
            Case "吉林"
                县开始 = 183
                县结束 = 190
            ' 延吉 spans 202 - 190 = 12 positions, the widest in the block that starts at 长春.
            Case "延吉"
                县开始 = 190
                县结束 = 202
            Case "四平"
                县开始 = 202
                县结束 = 208
            Case "通化"
                县开始 = 208
                县结束 = 214
            Case "白城"
                县开始 = 214
                县结束 = 219
            ' 辽源 is two positions wide, from 219 to 221.
            Case "辽源"
                县开始 = 219
                县结束 = 221
            Case "松原"
                县开始 = 221
                县结束 = 226
            ' 白山 ends at 231. The nine widths from 长春 (6) to 白山 (5) add to 54, which matches 231 -
            ' 177.
            Case "白山"
                县开始 = 226
                县结束 = 231
            ' The block from 沈阳 to 葫芦岛 covers positions 231 to 296.
            Case "沈阳"
                县开始 = 231
                县结束 = 239
            ' 大连 spans 252 - 239 = 13 positions, wider than the 8 set for 沈阳 just above.
            Case "大连"
                县开始 = 239
                县结束 = 252
            Case "抚顺"
                县开始 = 252
                县结束 = 255
            Case "本溪"
                县开始 = 255
                县结束 = 259
            Case "丹东"
                县开始 = 259
                县结束 = 264
            Case "锦州"
                县开始 = 264
                县结束 = 270
            Case "营口"
                县开始 = 270
                县结束 = 273
            Case "阜新"
                县开始 = 273
                县结束 = 275
            Case "辽阳"
                县开始 = 275
                县结束 = 278
            Case "铁岭"
                县开始 = 278
                县结束 = 282
            ' 朝阳 is matched only as this exact string and covers 289 - 282 = 7 positions.
            Case "朝阳"
                县开始 = 282
                县结束 = 289
            Case "盘锦"
                县开始 = 289
                县结束 = 292
            ' 葫芦岛 ends at 296. 呼和浩特 starts from that same value, so moving this end would open a
            ' gap or an overlap there.
            Case "葫芦岛"
                县开始 = 292
                县结束 = 296
            ' The block from 呼和浩特 to 阿拉善左旗 covers positions 296 to 428.
            Case "呼和浩特"
                县开始 = 296
                县结束 = 303
            Case "包头"
                县开始 = 303
                县结束 = 310
            Case "乌海"
                县开始 = 310
                县结束 = 311
            ' 集宁 starts at 311, right after the single position that 乌海 holds at 310, and spans
            ' 12.
            Case "集宁"
                县开始 = 311
                县结束 = 323
            Case "通辽"
                县开始 = 323
                县结束 = 335
            Case "赤峰"
                县开始 = 335
                县结束 = 350
            Case "鄂尔多斯"
                县开始 = 350
                县结束 = 362
            Case "临河"
                县开始 = 362
                县结束 = 373
            ' 锡林浩特 spans 392 - 373 = 19 positions, the widest in the block from 呼和浩特 to 阿拉善左旗.
            Case "锡林浩特"
                县开始 = 373
                县结束 = 392
            Case "呼伦贝尔"
                县开始 = 392
                县结束 = 408
            Case "乌兰浩特"
                县开始 = 408
                县结束 = 416
            ' 阿拉善左旗 covers 416 to 428, 12 positions. It is the last case of its block, and 428 is
            ' taken up by 石家庄.
            Case "阿拉善左旗"
                县开始 = 416
                县结束 = 428
            ' The block from 石家庄 to 秦皇岛 covers positions 428 to 576.
            Case "石家庄"
                县开始 = 428
                县结束 = 445
            ' 保定 spans 466 - 445 = 21 positions, the same width as 北京.
            Case "保定"
                县开始 = 445
                县结束 = 466
            Case "张家口"
                县开始 = 466
                县结束 = 480
            Case "承德"
                县开始 = 480
                县结束 = 490
            Case "唐山"
                县开始 = 490
                县结束 = 501
            Case "廊坊"
                县开始 = 501
                县结束 = 510
            Case "沧州"
                县开始 = 510
                县结束 = 525
            Case "衡水"
                县开始 = 525
                县结束 = 536
            ' 邢台 covers 554 - 536 = 18 positions, second only to 保定 within this block.
            Case "邢台"
                县开始 = 536
                县结束 = 554
            Case "邯郸"
                县开始 = 554
                县结束 = 570
            ' 秦皇岛 spans 6 positions and closes the block at 576, the value 太原 then starts from.
            Case "秦皇岛"
                县开始 = 570
                县结束 = 576
            ' The block from 太原 to 吕梁 covers positions 576 to 687.
            Case "太原"
                县开始 = 576
                县结束 = 583
            Case "大同"
                县开始 = 583
                县结束 = 591
            Case "阳泉"
                县开始 = 591
                县结束 = 594
            Case "晋中"
                县开始 = 594
                县结束 = 606
            Case "长治"
                县开始 = 606
                县结束 = 617
            Case "晋城"
                县开始 = 617
                县结束 = 622
            ' 临汾 spans 639 - 622 = 17 positions, the widest in the block from 太原 to 吕梁.
            Case "临汾"
                县开始 = 622
                县结束 = 639
            Case "运城"
                县开始 = 639
                县结束 = 652
            Case "朔州"
                县开始 = 652
                县结束 = 658
            Case "忻州"
                县开始 = 658
                县结束 = 673
            ' 吕梁 covers 14 positions and ends at 687, where 西安 begins.
            Case "吕梁"
                县开始 = 673
                县结束 = 687
            ' The block from 西安 to 铜川 covers positions 687 to 786.
            Case "西安"
                县开始 = 687
                县结束 = 695
            Case "咸阳"
                县开始 = 695
                县结束 = 708
            ' 延长 is matched exactly as written and covers 720 - 708 = 12 positions.
            Case "延长"
                县开始 = 708
                县结束 = 720
            Case "榆林"
                县开始 = 720
                县结束 = 732
            Case "渭南"
                县开始 = 732
                县结束 = 744
            Case "商洛"
                县开始 = 744
                县结束 = 751
            Case "安康"
                县开始 = 751
                县结束 = 761
            Case "汉中"
                县开始 = 761
                县结束 = 772
            Case "宝鸡"
                县开始 = 772
                县结束 = 783
            ' 铜川 is three positions wide and ends at 786, the start of 济南.
            Case "铜川"
                县开始 = 783
                县结束 = 786
            ' The block from 济南 to 聊城 covers positions 786 to 913.
            Case "济南"
                县开始 = 786
                县结束 = 792
            Case "青岛"
                县开始 = 792
                县结束 = 800
            Case "淄博"
                县开始 = 800
                县结束 = 808
            Case "德州"
                县开始 = 808
                县结束 = 819
            Case "烟台"
                县开始 = 819
                县结束 = 831
            Case "潍坊"
                县开始 = 831
                县结束 = 840
            Case "济宁"
                县开始 = 840
                县结束 = 851
            Case "泰安"
                县开始 = 851
                县结束 = 857
            ' 临沂 spans 868 - 857 = 11 positions.
            Case "临沂"
                县开始 = 857
                县结束 = 868
            Case "菏泽"
                县开始 = 868
                县结束 = 877
            Case "滨州"
                县开始 = 877
                县结束 = 884
            Case "东营"
                县开始 = 884
                县结束 = 889
            Case "威海"
                县开始 = 889
                县结束 = 895
            Case "枣庄"
                县开始 = 895
                县结束 = 900
            ' 日照 covers three positions. 莱芜 then holds one, so 聊城 starts at 900 + 3 + 1 = 904.
            Case "日照"
                县开始 = 900
                县结束 = 903
            Case "莱芜"
                县开始 = 903
                县结束 = 904
            Case "聊城"
                县开始 = 904
                县结束 = 913
            ' The block from 乌鲁木齐 to 博乐 covers positions 913 to 1024.
            Case "乌鲁木齐"
                县开始 = 913
                县结束 = 923
            Case "克拉玛依"
                县开始 = 923
                县结束 = 924
            ' 石河子 starts at 924, one past 克拉玛依's start of 923, and spans 4 positions.
            Case "石河子"
                县开始 = 924
                县结束 = 928
            Case "昌吉"
                县开始 = 928
                县结束 = 937
            Case "吐鲁番"
                县开始 = 937
                县结束 = 942
            ' 库尔勒 spans 955 - 942 = 13 positions, the widest in the block from 乌鲁木齐 to 博乐.
            Case "库尔勒"
                县开始 = 942
                县结束 = 955
            Case "阿拉尔"
                县开始 = 955
                县结束 = 956
            Case "阿克苏"
                县开始 = 956
                县结束 = 965
            Case "喀什"
                县开始 = 965
                县结束 = 975
            Case "伊宁"
                县开始 = 975
                县结束 = 985
            Case "塔城"
                县开始 = 985
                县结束 = 993
            Case "哈密"
                县开始 = 993
                县结束 = 998
            Case "和田"
                县开始 = 998
                县结束 = 1005
            Case "阿勒泰"
                县开始 = 1005
                县结束 = 1015
            Case "阿图什"
                县开始 = 1015
                县结束 = 1020
            ' 博乐 covers four positions and ends at 1024, the start of 拉萨.
            Case "博乐"
                县开始 = 1020
                县结束 = 1024
            ' The block from 拉萨 to 阿里 covers positions 1024 to 1065.
            Case "拉萨"
                县开始 = 1024
                县结束 = 1028
            ' 日喀则 spans 1035 - 1028 = 7 positions.
            Case "日喀则"
                县开始 = 1028
                县结束 = 1035
            Case "山南"
                县开始 = 1035
                县结束 = 1043
            Case "林芝"
                县开始 = 1043
                县结束 = 1047
            Case "昌都"
                县开始 = 1047
                县结束 = 1054
            Case "那曲"
                县开始 = 1054
                县结束 = 1060
            ' 阿里 ends at 1065. The seven widths from 拉萨 (4) to 阿里 (5) add to 41, which matches
            ' 1065 - 1024.
            Case "阿里"
                县开始 = 1060
                县结束 = 1065
            ' The block from 西宁 to 海北 covers positions 1065 to 1127.
            Case "西宁"
                县开始 = 1065
                县结束 = 1073
            Case "乐都"
                县开始 = 1073
                县结束 = 1080
            Case "黄南"
                县开始 = 1080
                县结束 = 1084
            ' 海南 is compared as a plain string like every other case, and it covers 1092 - 1084 =
            ' 8 positions.
            Case "海南"
                县开始 = 1084
                县结束 = 1092
            Case "果洛"
                县开始 = 1092
                县结束 = 1100
            Case "玉树"
                县开始 = 1100
                县结束 = 1106
            ' 海西 spans 1121 - 1106 = 15 positions, the widest in the block from 西宁 to 海北.
            Case "海西"
                县开始 = 1106
                县结束 = 1121
            Case "海北"
                县开始 = 1121
                县结束 = 1127
            ' The block from 兰州 to 白银 covers positions 1127 to 1213.
            Case "兰州"
                县开始 = 1127
                县结束 = 1131
            Case "定西"
                县开始 = 1131
                县结束 = 1139
            Case "平凉"
                县开始 = 1139
                县结束 = 1147
            Case "庆阳"
                县开始 = 1147
                县结束 = 1156
            Case "武威"
                县开始 = 1156
                县结束 = 1161
            ' 金昌 is two positions wide, from 1161 to 1163.
            Case "金昌"
                县开始 = 1161
                县结束 = 1163
            Case "张掖"
                县开始 = 1163
                县结束 = 1169
            Case "酒泉"
                县开始 = 1169
                县结束 = 1177
            Case "天水"
                县开始 = 1177
                县结束 = 1185
            Case "武都"
                县开始 = 1185
                县结束 = 1194
            Case "临夏"
                县开始 = 1194
                县结束 = 1200
            Case "合作"
                县开始 = 1200
                县结束 = 1208
            ' 白银 covers five positions and ends at 1213, where 银川 starts.
            Case "白银"
                县开始 = 1208
                县结束 = 1213
            ' The block from 银川 to 中卫 covers positions 1213 to 1239.
            Case "银川"
                县开始 = 1213
                县结束 = 1217
            Case "石嘴山"
                县开始 = 1217
                县结束 = 1223
            Case "吴忠"
                县开始 = 1223
                县结束 = 1229
            ' 固原 spans six positions. The five cases from 银川 to 中卫 have widths 4, 6, 6, 6 and 4,
            ' which add to 26.
            Case "固原"
                县开始 = 1229
                县结束 = 1235
            Case "中卫"
                县开始 = 1235
                县结束 = 1239
            ' The block from 郑州 to 济源 covers positions 1239 to 1363.
            Case "郑州"
                县开始 = 1239
                县结束 = 1247
            Case "安阳"
                县开始 = 1247
                县结束 = 1252
            Case "新乡"
                县开始 = 1252
                县结束 = 1260
            Case "许昌"
                县开始 = 1260
                县结束 = 1265
            Case "平顶山"
                县开始 = 1265
                县结束 = 1272
            Case "信阳"
                县开始 = 1272
                县结束 = 1283
            ' 南阳 spans 1295 - 1283 = 12 positions, the widest in the block from 郑州 to 济源.
            Case "南阳"
                县开始 = 1283
                县结束 = 1295
            Case "开封"
                县开始 = 1295
                县结束 = 1300
            Case "洛阳"
                县开始 = 1300
                县结束 = 1310
            Case "商丘"
                县开始 = 1310
                县结束 = 1319
            Case "焦作"
                县开始 = 1319
                县结束 = 1326
            Case "鹤壁"
                县开始 = 1326
                县结束 = 1329
            Case "濮阳"
                县开始 = 1329
                县结束 = 1334
            Case "周口"
                县开始 = 1334
                县结束 = 1345
            Case "漯河"
                县开始 = 1345
                县结束 = 1348
            Case "驻马店"
                县开始 = 1348
                县结束 = 1358
            ' 三门峡 covers 1358 to 1362, four positions. That leaves exactly one position, 1362, for
            ' 济源.
            Case "三门峡"
                县开始 = 1358
                县结束 = 1362
            Case "济源"
                县开始 = 1362
                县结束 = 1363
            ' The block from 南京 to 宿迁 covers positions 1363 to 1444.
            Case "南京"
                县开始 = 1363
                县结束 = 1370
            Case "无锡"
                县开始 = 1370
                县结束 = 1373
            Case "镇江"
                县开始 = 1373
                县结束 = 1378
            ' 苏州 spans 1386 - 1378 = 8 positions.
            Case "苏州"
                县开始 = 1378
                县结束 = 1386
            Case "南通"
                县开始 = 1386
                县结束 = 1395
            Case "扬州"
                县开始 = 1395
                县结束 = 1401
            Case "盐城"
                县开始 = 1401
                县结束 = 1410
            Case "徐州"
                县开始 = 1410
                县结束 = 1417
            Case "淮安"
                县开始 = 1417
                县结束 = 1425
            Case "连云港"
                县开始 = 1425
                县结束 = 1432
            Case "常州"
                县开始 = 1432
                县结束 = 1435
            Case "泰州"
                县开始 = 1435
                县结束 = 1440
            ' 宿迁 covers four positions and closes its block at 1444, the start of 武汉.
            Case "宿迁"
                县开始 = 1440
                县结束 = 1444
            ' The block from 武汉 to 潜江 covers positions 1444 to 1526. Its last four cases are one
            ' wide each.
            Case "武汉"
                县开始 = 1444
                县结束 = 1449
            Case "襄樊"
                县开始 = 1449
                县结束 = 1457
            Case "鄂州"
                县开始 = 1457
                县结束 = 1458
            Case "孝感"
                县开始 = 1458
                县结束 = 1464
            Case "黄冈"
                县开始 = 1464
                县结束 = 1473
            Case "黄石"
                县开始 = 1473
                县结束 = 1476
            Case "咸宁"
                县开始 = 1476
                县结束 = 1482
            Case "荆州"
                县开始 = 1482
                县结束 = 1489
            ' 宜昌 spans 1501 - 1489 = 12 positions, the widest in the block from 武汉 to 潜江.
            Case "宜昌"
                县开始 = 1489
                县结束 = 1501
            Case "恩施"
                县开始 = 1501
                县结束 = 1510
            Case "十堰"
                县开始 = 1510
                县结束 = 1517
            Case "神农架"
                县开始 = 1517
                县结束 = 1518
            ' 随州 is two positions wide, from 1518 to 1520.
            Case "随州"
                县开始 = 1518
                县结束 = 1520
            Case "荆门"
                县开始 = 1520
                县结束 = 1523
            Case "天门"
                县开始 = 1523
                县结束 = 1524
            Case "仙桃"
                县开始 = 1524
                县结束 = 1525
            Case "潜江"
                县开始 = 1525
                县结束 = 1526
            ' The block from 杭州 to 舟山 covers positions 1526 to 1604.
            Case "杭州"
                县开始 = 1526
                县结束 = 1534
            Case "湖州"
                县开始 = 1534
                县结束 = 1538
            Case "嘉兴"
                县开始 = 1538
                县结束 = 1544
            ' 宁波 spans 1555 - 1544 = 11 positions, the widest in the block from 杭州 to 舟山.
            Case "宁波"
                县开始 = 1544
                县结束 = 1555
            Case "绍兴"
                县开始 = 1555
                县结束 = 1560
            Case "台州"
                县开始 = 1560
                县结束 = 1569
            Case "温州"
                县开始 = 1569
                县结束 = 1578
            Case "丽水"
                县开始 = 1578
                县结束 = 1585
            Case "金华"
                县开始 = 1585
                县结束 = 1593
            Case "衢州"
                县开始 = 1593
                县结束 = 1598
            ' 舟山 covers six positions and ends at 1604, which 合肥 starts from.
            Case "舟山"
                县开始 = 1598
                县结束 = 1604
            ' The block from 合肥 to 池州 covers positions 1604 to 1686.
            Case "合肥"
                县开始 = 1604
                县结束 = 1608
            Case "蚌埠"
                县开始 = 1608
                县结束 = 1612
            Case "芜湖"
                县开始 = 1612
                县结束 = 1616
            Case "淮南"
                县开始 = 1616
                县结束 = 1618
            Case "马鞍山"
                县开始 = 1618
                县结束 = 1620
            Case "安庆"
                县开始 = 1620
                县结束 = 1629
            Case "宿州"
                县开始 = 1629
                县结束 = 1634
            Case "阜阳"
                县开始 = 1634
                县结束 = 1640
            Case "亳州"
                县开始 = 1640
                县结束 = 1644
            ' The literal here includes 站, so an argument of 黄山 alone matches no case and reaches
            ' Case Else. This span is 1652 - 1644 = 8 positions.
            Case "黄山站"
                县开始 = 1644
                县结束 = 1652
            Case "滁州"
                县开始 = 1652
                县结束 = 1659
            ' 淮北 is two positions wide, 1659 to 1661, just before the single position held by 铜陵.
            Case "淮北"
                县开始 = 1659
                县结束 = 1661
            Case "铜陵"
                县开始 = 1661
                县结束 = 1662
            Case "宣城"
                县开始 = 1662
                县结束 = 1669
            Case "六安"
                县开始 = 1669
                县结束 = 1676
            Case "巢湖"
                县开始 = 1676
                县结束 = 1681
            ' 池州 covers five positions and ends at 1686, the start of 福州.
            Case "池州"
                县开始 = 1681
                县结束 = 1686
            ' The block from 福州 to 南平 covers positions 1686 to 1759.
            Case "福州"
                县开始 = 1686
                县结束 = 1698
            ' 厦门 spans only 1700 - 1698 = 2 positions, against 12 for 福州 just above.
            Case "厦门"
                县开始 = 1698
                县结束 = 1700
            Case "宁德"
                县开始 = 1700
                县结束 = 1709
            Case "莆田"
                县开始 = 1709
                县结束 = 1712
            Case "泉州"
                县开始 = 1712
                县结束 = 1721
            Case "漳州"
                县开始 = 1721
                县结束 = 1731
            Case "龙岩"
                县开始 = 1731
                县结束 = 1738
            Case "三明"
                县开始 = 1738
                县结束 = 1749
            ' 南平 covers ten positions and ends at 1759, where 南昌 begins.
            Case "南平"
                县开始 = 1749
                县结束 = 1759
            ' The block from 南昌 to 鹰潭 covers positions 1759 to 1851.
            Case "南昌"
                县开始 = 1759
                县结束 = 1765
            Case "九江"
                县开始 = 1765
                县结束 = 1777
            Case "上饶"
                县开始 = 1777
                县结束 = 1791
            Case "抚州"
                县开始 = 1791
                县结束 = 1802
            Case "宜春"
                县开始 = 1802
                县结束 = 1812
            Case "吉安"
                县开始 = 1812
                县结束 = 1825
            ' 赣州 spans 1842 - 1825 = 17 positions, the widest in the block from 南昌 to 鹰潭.
            Case "赣州"
                县开始 = 1825
                县结束 = 1842
            ' 景德镇 is two positions wide, and 萍乡 and 新余 after it are also two wide each.
            Case "景德镇"
                县开始 = 1842
                县结束 = 1844
            Case "萍乡"
                县开始 = 1844
                县结束 = 1846
            Case "新余"
                县开始 = 1846
                县结束 = 1848
            Case "鹰潭"
                县开始 = 1848
                县结束 = 1851
            ' The block from 长沙 to 吉首 covers positions 1851 to 1953.
            Case "长沙"
                县开始 = 1851
                县结束 = 1855
            Case "湘潭"
                县开始 = 1855
                县结束 = 1858
            Case "株洲"
                县开始 = 1858
                县结束 = 1864
            Case "衡阳"
                县开始 = 1864
                县结束 = 1873
            Case "郴州"
                县开始 = 1873
                县结束 = 1885
            ' 安乡 is matched exactly as written and covers 1891 - 1885 = 6 positions.
            Case "安乡"
                县开始 = 1885
                县结束 = 1891
            Case "益阳"
                县开始 = 1891
                县结束 = 1897
            Case "娄底"
                县开始 = 1897
                县结束 = 1903
            Case "邵阳"
                县开始 = 1903
                县结束 = 1913
            Case "岳阳"
                县开始 = 1913
                县结束 = 1919
            Case "张家界"
                县开始 = 1919
                县结束 = 1922
            Case "怀化"
                县开始 = 1922
                县结束 = 1933
            ' 黔阳 is two positions wide, from 1933 to 1935.
            Case "黔阳"
                县开始 = 1933
                县结束 = 1935
            Case "永州"
                县开始 = 1935
                县结束 = 1945
            ' 吉首 covers eight positions and ends at 1953, the start of 贵阳.
            Case "吉首"
                县开始 = 1945
                县结束 = 1953
            ' The block from 贵阳 to 黔西 covers positions 1953 to 2042.
            Case "贵阳"
                县开始 = 1953
                县结束 = 1961
            Case "遵义"
                县开始 = 1961
                县结束 = 1975
            Case "安顺"
                县开始 = 1975
                县结束 = 1981
            Case "都匀"
                县开始 = 1981
                县结束 = 1993
            ' 凯里 spans 2011 - 1993 = 18 positions, the widest in the block from 贵阳 to 黔西.
            Case "凯里"
                县开始 = 1993
                县结束 = 2011
            Case "铜仁"
                县开始 = 2011
                县结束 = 2022
            Case "毕节"
                县开始 = 2022
                县结束 = 2029
            Case "六盘水"
                县开始 = 2029
                县结束 = 2033
            Case "黔西"
                县开始 = 2033
                县结束 = 2042
            ' The block from 成都 to 广元 covers positions 2042 to 2209.
            Case "成都"
                县开始 = 2042
                县结束 = 2058
            Case "攀枝花"
                县开始 = 2058
                县结束 = 2062
            Case "自贡"
                县开始 = 2062
                县结束 = 2065
            Case "绵阳"
                县开始 = 2065
                县结束 = 2073
            Case "南充"
                县开始 = 2073
                县结束 = 2080
            Case "达州"
                县开始 = 2080
                县结束 = 2087
            Case "遂宁"
                县开始 = 2087
                县结束 = 2090
            Case "广安"
                县开始 = 2090
                县结束 = 2095
            Case "巴中"
                县开始 = 2095
                县结束 = 2099
            Case "泸州"
                县开始 = 2099
                县结束 = 2105
            Case "宜宾"
                县开始 = 2105
                县结束 = 2116
            Case "内江"
                县开始 = 2116
                县结束 = 2121
            Case "资阳"
                县开始 = 2121
                县结束 = 2125
            Case "乐山"
                县开始 = 2125
                县结束 = 2134
            Case "眉山"
                县开始 = 2134
                县结束 = 2140
            ' 凉山 spans 2158 - 2140 = 18 positions. 甘孜 below has the same width, and these two are
            ' the widest in the 成都 block.
            Case "凉山"
                县开始 = 2140
                县结束 = 2158
            Case "雅安"
                县开始 = 2158
                县结束 = 2166
            Case "甘孜"
                县开始 = 2166
                县结束 = 2184
            Case "阿坝"
                县开始 = 2184
                县结束 = 2198
            Case "德阳"
                县开始 = 2198
                县结束 = 2204
            ' 广元 ends at 2209. The 21 widths from 成都 (16) to 广元 (5) add to 167, which matches 2209
            ' - 2042.
            Case "广元"
                县开始 = 2204
                县结束 = 2209
            ' The block from 广州 to 汕尾 covers positions 2209 to 2308.
            Case "广州"
                县开始 = 2209
                县结束 = 2215
            Case "韶关"
                县开始 = 2215
                县结束 = 2224
            Case "惠州"
                县开始 = 2224
                县结束 = 2229
            Case "梅州"
                县开始 = 2229
                县结束 = 2237
            Case "汕头"
                县开始 = 2237
                县结束 = 2243
            Case "深圳"
                县开始 = 2243
                县结束 = 2244
            ' 珠海 starts at 2244, one past the single position held by 深圳, and spans 3 positions.
            Case "珠海"
                县开始 = 2244
                县结束 = 2247
            Case "佛山"
                县开始 = 2247
                县结束 = 2251
            Case "肇庆"
                县开始 = 2251
                县结束 = 2258
            Case "湛江"
                县开始 = 2258
                县结束 = 2265
            Case "江门"
                县开始 = 2265
                县结束 = 2272
            Case "河源"
                县开始 = 2272
                县结束 = 2277
            Case "清远"
                县开始 = 2277
                县结束 = 2284
            Case "云浮"
                县开始 = 2284
                县结束 = 2288
            ' 潮州 is two positions wide. The two single positions for 东莞 and 中山 follow it, so 阳江
            ' starts at 2290 + 1 + 1 = 2292.
            Case "潮州"
                县开始 = 2288
                县结束 = 2290
            Case "东莞"
                县开始 = 2290
                县结束 = 2291
            Case "中山"
                县开始 = 2291
                县结束 = 2292
            Case "阳江"
                县开始 = 2292
                县结束 = 2294
            Case "揭阳"
                县开始 = 2294
                县结束 = 2298
            Case "茂名"
                县开始 = 2298
                县结束 = 2303
            ' 汕尾 covers five positions and closes the block at 2308, which 昆明 takes as its start.
            Case "汕尾"
                县开始 = 2303
                县结束 = 2308
            ' The block from 昆明 to 景洪 covers positions 2308 to 2444.
            Case "昆明"
                县开始 = 2308
                县结束 = 2322
            Case "大理"
                县开始 = 2322
                县结束 = 2334
            Case "红河"
                县开始 = 2334
                县结束 = 2346
            Case "曲靖"
                县开始 = 2346
                县结束 = 2355
            Case "保山"
                县开始 = 2355
                县结束 = 2361
            Case "文山"
                县开始 = 2361
                县结束 = 2368
            Case "玉溪"
                县开始 = 2368
                县结束 = 2377
            Case "楚雄"
                县开始 = 2377
                县结束 = 2387
            ' 普洱 spans 2399 - 2387 = 12 positions, the same width as 大理 and 红河.
            Case "普洱"
                县开始 = 2387
                县结束 = 2399
            Case "昭通"
                县开始 = 2399
                县结束 = 2409
            Case "临沧"
                县开始 = 2409
                县结束 = 2417
            Case "怒江"
                县开始 = 2417
                县结束 = 2423
            ' 香格里拉 covers 2427 - 2423 = 4 positions.
            Case "香格里拉"
                县开始 = 2423
                县结束 = 2427
            Case "丽江"
                县开始 = 2427
                县结束 = 2431
            Case "德宏"
                县开始 = 2431
                县结束 = 2439
            ' 景洪 covers five positions and ends at 2444, where 南宁 starts.
            Case "景洪"
                县开始 = 2439
                县结束 = 2444
            ' The block from 南宁 to 防城港 covers positions 2444 to 2541.
            Case "南宁"
                县开始 = 2444
                县结束 = 2454
            Case "崇左"
                县开始 = 2454
                县结束 = 2462
            Case "柳州"
                县开始 = 2462
                县结束 = 2470
            Case "来宾"
                县开始 = 2470
                县结束 = 2475
            ' 桂林 spans 2489 - 2475 = 14 positions, the widest in the block from 南宁 to 防城港.
            Case "桂林"
                县开始 = 2475
                县结束 = 2489
            Case "梧州"
                县开始 = 2489
                县结束 = 2495
            Case "贺州"
                县开始 = 2495
                县结束 = 2500
            Case "贵港"
                县开始 = 2500
                县结束 = 2503
            Case "玉林"
                县开始 = 2503
                县结束 = 2508
            Case "百色"
                县开始 = 2508
                县结束 = 2520
            Case "钦州"
                县开始 = 2520
                县结束 = 2523
            Case "河池"
                县开始 = 2523
                县结束 = 2533
            Case "北海"
                县开始 = 2533
                县结束 = 2536
            ' 防城港 covers five positions and ends at 2541, the start of 海口.
            Case "防城港"
                县开始 = 2536
                县结束 = 2541
            ' 海口 and 三亚 together cover positions 2541 to 2566.
            Case "海口"
                县开始 = 2541
                县结束 = 2543
            ' This span is 2566 - 2543 = 23 positions, against 2 for 海口 just above. Its end still
            ' has to equal the start of 台北 for the chain to hold.
            Case "三亚"
                县开始 = 2543
                县结束 = 2566
            ' 台北 begins at 2566, the end set for 三亚, and covers four positions.
            Case "台北"
                县开始 = 2566
                县结束 = 2570
            ' 高雄 spans 2575 - 2570 = 5 positions, and its end is where 台中 starts.
            Case "高雄"
                县开始 = 2570
                县结束 = 2575
            ' This is the last block. Its end of 2581 is the highest position any case sets, so
            ' the county list must hold at least that many entries for this city to resolve.
            Case "台中"
                县开始 = 2575
                县结束 = 2581
            ' An unmatched name sets start and end both to 0, a zero-width span. 北京 also starts at
            ' 0, so a caller can tell the two apart only by the end value (0 here, 21 for 北京). A
            ' Nothing argument compares as an empty string in Visual Basic, matches no city and
            ' lands here too.
            Case Else
                县开始 = 0
                县结束 = 0
        End Select
    End Sub

#End Region

End Class
