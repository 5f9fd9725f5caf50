using System;
using System.Collections.Generic;
using System.ComponentModel;
using System.Linq;
using System.Reflection;
using System.Windows.Forms;
using Xunit;

// Screens are driven from one thread at a time.
[assembly: CollectionBehavior(DisableTestParallelization = true)]

namespace sactrContrato.Tests
{
    /// <summary>
    /// Drives a screen as a user would: types into its controls, clicks its buttons (their own OnClick, so the handlers
    /// run as wired), picks grid rows and presses keys. The ERP runs in pt-BR.
    /// </summary>
    public static class Tela
    {
        private const BindingFlags Membro = BindingFlags.Instance | BindingFlags.NonPublic;

        public static T fnAbrir<T>(T frm) where T : Form
        {
            System.Threading.Thread.CurrentThread.CurrentCulture = new System.Globalization.CultureInfo("pt-BR");
            frm.Show();
            return frm;
        }

        /// <summary>A control by its name, else (lookups built in code) the first of the type whose text is the name.</summary>
        public static T fnCtl<T>(Control frm, string nome) where T : Control
        {
            return (T)((nome == "" ? null : frm.Controls.Find(nome, true).FirstOrDefault()) ?? fnTodos(frm).OfType<T>().First(c => c.Text == nome || nome == ""));
        }

        private static IEnumerable<Control> fnTodos(Control pai)
        {
            return pai.Controls.Cast<Control>().SelectMany(c => new[] { c }.Concat(fnTodos(c)));
        }

        public static void sbTexto(Form frm, string nome, string texto) { fnCtl<Control>(frm, nome).Text = texto; }

        private static void sbEvento(Control ctl, string metodo, object args)
        {
            typeof(Control).GetMethod(metodo, Membro).Invoke(ctl, new[] { args });
        }

        public static void sbClicar(Form frm, string nome) { sbEvento(fnCtl<Control>(frm, nome), "OnClick", EventArgs.Empty); }

        public static void sbTecla(Form frm, string nome, Keys tecla) { sbEvento(fnCtl<Control>(frm, nome), "OnKeyDown", new KeyEventArgs(tecla)); }

        /// <summary>Types at the end of a box's text as the keyboard does, a character message each ('\b' is Backspace).</summary>
        public static void sbDigitar(Form frm, string nome, string texto)
        {
            TextBox txt = fnCtl<TextBox>(frm, nome);
            txt.Select(txt.TextLength, 0);
            foreach (char c in texto)
            {
                typeof(Control).GetMethod("WndProc", Membro).Invoke(txt, new object[] { Message.Create(txt.Handle, 0x102, (IntPtr)c, IntPtr.Zero) });
            }
        }

        /// <summary>Leaving a box: its Validating and Leave handlers run.</summary>
        public static void sbSair(Form frm, string nome)
        {
            sbEvento(fnCtl<Control>(frm, nome), "OnValidating", new CancelEventArgs());
            sbEvento(fnCtl<Control>(frm, nome), "OnLeave", EventArgs.Empty);
        }

        public static void sbEscolher(Form frm, string nome, string item)
        {
            ComboBox cmb = fnCtl<ComboBox>(frm, nome);
            cmb.SelectedIndex = cmb.FindStringExact(item);
        }

        public static List<string> fnColuna(Form frm, string grade, int coluna)
        {
            return fnCtl<DataGridView>(frm, grade).Rows.Cast<DataGridViewRow>().Select(r => Convert.ToString(r.Cells[coluna].Value)).ToList();
        }

        /// <summary>Double-clicks the grid row whose column holds the value.</summary>
        public static void sbDuploClique(Form frm, string grade, int coluna, string valor)
        {
            DataGridView grd = fnCtl<DataGridView>(frm, grade);
            DataGridViewRow linha = grd.Rows.Cast<DataGridViewRow>().First(r => Convert.ToString(r.Cells[coluna].Value) == valor);
            grd.CurrentCell = linha.Cells[0];
            typeof(DataGridView).GetMethod("OnCellDoubleClick", Membro).Invoke(grd, new object[] { new DataGridViewCellEventArgs(0, linha.Index) });
        }

        /// <summary>
        /// Runs the action that opens a modal screen and, on that screen's message loop, the step; the screen is then
        /// closed. A failure of the action, or else of the step, reaches the caller.
        /// </summary>
        public static void sbModal(string tela, Action<Form> passo, Action abrir)
        {
            Modal objModal = new Modal(tela, passo);
            try
            {
                abrir();
            }
            finally
            {
                Application.Idle -= objModal.sbIdle;
            }
            objModal.sbVerificar();
        }

        /// <summary>A lookup answered: the row with the value in column 0 is double-clicked when it opens.</summary>
        public static void sbCaptura(string tela, string valor, Action abrir)
        {
            sbModal(tela, f => sbDuploClique(f, "", 0, valor), abrir);
        }

        public static string fnValor(string consulta)
        {
            System.Data.DataTable tabela = new BancoDados.Dados().fnExecutaComando(consulta, new List<BancoDados.clsParametrosDados>()).Tables[0];
            return tabela.Rows.Count == 0 ? null : tabela.Rows[0][0].ToString();
        }

        public static string fnSufixo() { return DateTime.Now.ToString("HHmmssfff"); }
    }

    /// <summary>
    /// Runs the step once on the first visible form with the name that opens (a modal screen), on that dialog's
    /// message loop, then closes it.
    /// </summary>
    internal sealed class Modal
    {
        private readonly string strTela;
        private readonly Action<Form> objPasso;
        private bool blnFeito;
        private Exception objErro;

        public Modal(string tela, Action<Form> passo)
        {
            strTela = tela;
            objPasso = passo;
            Application.Idle += sbIdle;
        }

        internal void sbIdle(object sender, EventArgs e)
        {
            Form frm = Application.OpenForms.Cast<Form>().FirstOrDefault(f => (f.Name == strTela || f.GetType().Name == strTela) && f.Visible);
            if (blnFeito || frm == null) return;
            blnFeito = true;
            try { objPasso(frm); }
            catch (Exception ex) { objErro = ex; }
            if (!frm.IsDisposed) frm.Close();
        }

        public void sbVerificar()
        {
            Assert.True(blnFeito, strTela + " não abriu; mensagens: " + string.Join(" | ", Mensagens.Textos));
            if (objErro != null) throw new Exception(strTela + ": " + objErro.Message, objErro);
        }
    }

    /// <summary>
    /// While alive, answers every MostraMsg window (frmMensagem) at once with its default button and records its caption
    /// and text.
    /// </summary>
    public sealed class Mensagens : IDisposable
    {
        public static readonly List<string> Titulos = new List<string>(), Textos = new List<string>();
        private readonly List<Form> lstRespondidas = new List<Form>();

        public Mensagens()
        {
            Titulos.Clear();
            Textos.Clear();
            Application.Idle += sbResponde;
        }

        private void sbResponde(object sender, EventArgs e)
        {
            foreach (Form frm in Application.OpenForms.Cast<Form>().Where(f => f.Name == "frmMensagem" && f.Visible && !lstRespondidas.Contains(f)).ToList())
            {
                lstRespondidas.Add(frm);
                Titulos.Add(frm.Text);
                Textos.Add(frm.Controls["lblMensagem"].Text);
                frm.DialogResult = ((Button)frm.AcceptButton).DialogResult;
            }
        }

        public void SemErro() { Assert.True(!Titulos.Contains("Erro"), string.Join(" | ", Textos)); }

        public void Dispose() { Application.Idle -= sbResponde; }
    }
}
