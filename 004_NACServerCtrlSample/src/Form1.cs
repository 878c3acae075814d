/*
 * Shows eight board slots, each with a reference box and a PI circuit box, and drives the mNac
 * control object from them. The constructor calls setup(1), which only labels the slots and
 * attaches the change handlers. Start Up then starts mNac and calls setup(0), which fills and
 * enables the first NumberOfBoard slots with values read from mNac. Each later selection change
 * finds its board number from the box's position in alRef or alPI and sends the new index back to
 * mNac.
 */
using System;
using System.Collections;
using System.Collections.Generic;
using System.Windows.Forms;

namespace NACServer_Ctrl_Sample
{
    public partial class Form1 : Form
    {
        private NACServer_Ctrl.NACServerCtrl mNac = new NACServer_Ctrl.NACServerCtrl();
        /// <summary>
        /// Both lists hold the eight boxes in board order, so a box's position in its list is its
        /// board number.
        /// </summary>
        private ArrayList alRef = new ArrayList();
        private ArrayList alPI = new ArrayList();


        public Form1()
        {
            InitializeComponent();
            // With 1 no board values are read; the slots stay disabled until Start Up is pressed.
            setup(1);
        }

        private void setup(int iniF)
        {
            string[] strRef = { "INT", "EXT", "OPT20" };
            string[] strPi = { "OFF", "ON" };

            ComboBox[] combo = { comboRefBox0, comboRefBox1, comboRefBox2, comboRefBox3, comboRefBox4, comboRefBox5, comboRefBox6, comboRefBox7 };
            ComboBox[] comboPi = { comboPIBox0, comboPIBox1, comboPIBox2, comboPIBox3, comboPIBox4, comboPIBox5, comboPIBox6, comboPIBox7 };
            Label[] lab = { labelBoard0, labelBoard1, labelBoard2, labelBoard3, labelBoard4, labelBoard5, labelBoard6, labelBoard7 };

            int iBoardNum = mNac.NumberOfBoard();
            // A later call starts the lists again, so each box stands once at its board number.
            alRef.Clear();
            alPI.Clear();
            for (int i = 0; i < 8; i++)
            {
                alRef.Add(combo[i]);
                alPI.Add(comboPi[i]);
                lab[i].Text = string.Format("<#{0}>", i);
                lab[i].Enabled = false;
                if (iniF == 0)
                {
                    if (i < iBoardNum)
                    {
                        // Entries are added only the first time, so pressing Start Up again keeps
                        // three and two entries instead of doubling them.
                        if (combo[i].Items.Count == 0)
                        {
                            combo[i].Items.AddRange(strRef);
                            comboPi[i].Items.AddRange(strPi);
                        }
                        // The value read is used directly as the list position: 0, 1 and 2 select
                        // INT, EXT and OPT20, and a PI value of 1 selects ON; a value outside
                        // these ranges makes SelectedIndex throw.
                        int iRef = mNac.Get10MHzRef(ref i);
                        int iPi = mNac.GetPiCircuit(ref i);
                        // Handlers from the constructor's call are already attached, so a changed
                        // index here raises NumRef or NumPI and sends the read value back to mNac.
                        combo[i].SelectedIndex = iRef;
                        comboPi[i].SelectedIndex = iPi;
                        lab[i].Enabled = true;
                    }
                }
            }

            // A handler attached by an earlier call is taken off first, so each change is sent once.
            foreach (ComboBox iCombo in alRef)
            {
                iCombo.SelectedIndexChanged -= (new System.EventHandler(this.NumRef));
                iCombo.SelectedIndexChanged += (new System.EventHandler(this.NumRef));
            }
            foreach(ComboBox iCombo in alPI)
            {
                iCombo.SelectedIndexChanged -= (new System.EventHandler(this.NumPI));
                iCombo.SelectedIndexChanged += (new System.EventHandler(this.NumPI));
            }

        }
        private void Button_Setup_Click(object sender, EventArgs e)
        {
            string strModPath = @"C:\Program Files\MIRODEX\NACServer";
            mNac.StartUp(ref strModPath);
            // setup(0) runs after StartUp so the board count and values come from the started
            // server.
            setup(0);
        }

        private void Button_Shutdown_Click(object sender, EventArgs e)
        {
            mNac.ShutDown();
        }

        private void NumRef(object sender, System.EventArgs e)
        {
            // For example, a change in comboRefBox5 gives bdnum 5.
            int bdnum = alRef.IndexOf(sender);
            int iRef = ((ComboBox)sender).SelectedIndex;
            mNac.Set10MHzRef(ref bdnum, ref iRef);
        }

        private void NumPI(object sender, System.EventArgs e)
        {
            int bdnum = alPI.IndexOf(sender);
            int iPi = ((ComboBox)sender).SelectedIndex;
            mNac.SetPiCircuit(ref bdnum, ref iPi);
        }




    }
}
