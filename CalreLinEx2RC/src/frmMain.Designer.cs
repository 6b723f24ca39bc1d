using System;
using Microsoft.VisualBasic;
using Microsoft.VisualBasic.CompilerServices;
using System.Diagnostics;
using System.Drawing;
using System.Security.Permissions;
using System.Windows.Forms;

namespace CalreLinEx2RC
{
    public partial class frmMain : Form
    {

        // Form は Dispose をオーバーライドしてコンポーネントの一覧をクリーンアップします。
        [DebuggerNonUserCode()]
        protected override void Dispose(bool disposing)
        {
            try
            {
                if (disposing && components != null)
                {
                    components.Dispose();
                }
            }
            finally
            {
                base.Dispose(disposing);
            }
        }

        public frmMain()
        {
            // この呼び出しはデザイナーに必要です。
            Load += frmMain_Load;
            Resize += frmMain_Resize;
            Paint += frmMain_Paint;
            FormClosing += frmMain_FormClosing;
            g_sArrOneColumnCalreLinGraphList = new String[16, 21];
            g_sArrOneColumnPillarGraphList = new String[12, 21];
            g_sArrCalreLinGraphListCol = new System.Drawing.Color[16, 21];
            g_sArrPillarGraphListCol = new System.Drawing.Color[12, 21];
            IniFlag = false;
            bShown = false;
            g_nSetClm = new int[5];

            g_nRow = -1;
            g_nClm = -1;
            g_nRowNow = -1;
            g_nClmNow = -1;
            g_nCalreLinRow = -1;
            g_nCalreLinClm = -1;
            g_nPillarRow = -1;
            g_nPillarClm = -1;
            InitializeComponent();
        }
    }
}
