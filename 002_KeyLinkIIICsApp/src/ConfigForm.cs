using System;
using System.Collections.Generic;
using System.Windows.Forms;

namespace KeyLinkIIICsApp {
    /// <summary>
    /// The "Configure Programmer" dialog: OK proposes the code in the text box, Cancel keeps the
    /// current one, and List Keycodes returns DialogResult.Yes.
    /// </summary>
    public partial class ConfigForm : Form {
        private string m_sConfig = "";
        private Product m_product = null;
        private List<Keytype> m_keycodes;

        public string sConfig {
            get {
                return m_sConfig;
            }
            set {
                m_sConfig = value;
                textBox_Code.Text = m_sConfig;
            }
        }

        public Product product {
            get {
                return m_product;
            }
        }

        public ConfigForm(string sConfig, List<Keytype> keycodes) {
            InitializeComponent();
            m_sConfig = sConfig;
            m_keycodes = keycodes;
        }

        private void ConfigForm_Load(object sender, EventArgs e) {
            textBox_Code.Text = m_sConfig;
            initializeTreeData();
        }

        /// <summary>
        /// One root node per key type, holding its released products padded to 32 characters and
        /// followed by "(CODE)"; each product node keeps its Product in Tag.
        /// </summary>
        private void initializeTreeData() {
            treeView.BeginUpdate();
            foreach (Keytype keyType in m_keycodes) {
                TreeNode rootNode = treeView.Nodes.Add(keyType.getHeader());
                foreach (Family family in keyType.families) {
                    foreach (Product product in family.products) {
                        if (product.bReleased) {
                            string displayString = (family.sName + " " + product.sName).PadRight(32) + "(" + product.sCode + ")";
                            TreeNode productNode = rootNode.Nodes.Add(displayString);
                            productNode.Tag = product;
                        }
                    }
                }
            }
            treeView.EndUpdate();
        }

        private void treeView_AfterSelect(object sender, TreeViewEventArgs e) {
            // Key type root nodes carry no Tag and change nothing.
            if (e.Node.Tag != null) {
                m_product = (Product)e.Node.Tag;
                Family family = m_product.family;
                label_Type.Text = family.keytype.sName;
                label_Product.Text = family.sName + " " + m_product.sName;
                label_Shape.Text = family.sShape;
                label_Voltage.Text = family.sVoltage;
                textBox_Code.Text = m_product.sCode;
                m_sConfig = m_product.sCode;
            }
        }

        private void button_OK_Click(object sender, EventArgs e) {
            // A typed code overrides the tree selection.
            m_sConfig = textBox_Code.Text;
        }
    }
}
