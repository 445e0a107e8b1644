/*
 * Holds the name, code, release flag and family of a product; Reader.setVars reads the product's
 * family shape when it is given a non-null Product.
 */
namespace KeyLinkIIICsApp {
    public class Product {
        private string m_sName = "";
        public string sName {
            get {
                return m_sName;
            }
            set {
                m_sName = value;
            }
        }
        private string m_sCode = "";
        public string sCode {
            get {
                return m_sCode;
            }
            set {
                m_sCode = value;
            }
        }
        /// <summary>
        /// Defaults to true, so a new product counts as released until it is set false.
        /// </summary>
        private bool m_bReleased = true;
        public bool bReleased {
            get {
                return m_bReleased;
            }
            set {
                m_bReleased = value;
            }
        }
        /// <summary>
        /// Starts null; Reader.setVars reads family.sShape for any non-null Product, so assign a
        /// family before passing the product to a reader.
        /// </summary>
        Family m_Family = null;
        public Family family {
            get {
                return m_Family;
            }
            set {
                m_Family = value;
            }
        }


    }
}
