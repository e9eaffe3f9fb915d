/*
 * Holds one news item and the two event-argument types PublishNewsControl raises when saving it:
 * one hands a validation result to ValidateNews handlers, the other hands the edited item to
 * SaveNews.
 */
using System;
using System.Collections.Generic;

namespace ReworkManage
{
    /// <summary>
    /// 资讯编辑控件中的一条资讯；正文中的{0}、{1}…依次对应Images中的图片
    /// </summary>
    public class NewsMessage
    {
        public int Id { get; set; }
        public string NewsType { get; set; }
        public string NewsTitle { get; set; }
        public string NewsContent { get; set; }
        public List<byte[]> Images { get; set; }
    }

    public class SaveNewsEventArges : EventArgs
    {
        public NewsMessage News { get; set; }
    }

    public class PublishNewsValdateEventArgs : EventArgs
    {
        public bool IsValidated { get; set; }
        public string Message { get; set; }
    }
}
