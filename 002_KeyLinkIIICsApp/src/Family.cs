using System.Collections.Generic;

namespace KeyLinkIIICsApp {
    /// <summary>
    /// A family belongs to one Keytype and owns its products; its shape text sets the Reader's
    /// device picture.
    /// </summary>
    public class Family {
        private string m_sName = "";
        public string sName {
            get {
                return m_sName;
            }
            set {
                m_sName = value;
            }
        }
        private string m_sShape = "";
        public string sShape {
            get {
                return m_sShape;
            }
            set {
                m_sShape = value;
            }
        }
        private string m_sVoltage = "";
        public string sVoltage {
            get {
                return m_sVoltage;
            }
            set {
                m_sVoltage = value;
            }
        }
        private Keytype m_Keytype = null;
        public Keytype keytype {
            get {
                return m_Keytype;
            }
            set {
                m_Keytype = value;
            }
        }
        private List<Product> m_products = new List<Product>();
        public List<Product> products {
            get {
                return m_products;
            }
        }
        /// <summary>
        /// Sets the product's back-link before adding it.
        /// </summary>
        public void addProduct(Product product) {
            product.family = this;
            m_products.Add(product);
        }
    }
}
