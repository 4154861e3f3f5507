namespace hm6
{
    public class cs3_Uri
    {
        /// <summary>
        /// 明細（各マスタの d の要素）
        /// </summary>
        public class Sub
        {
        }
    }
}
