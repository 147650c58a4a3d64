function showHide(n,file,h,w){
 var d=document.getElementById('layer'+n+'x');
 if (d==null) d=document.getElementById('layer'+n);
 if (d==null) return;
 if (d.getAttribute('data-open')=='1'){ d.innerHTML='&nbsp;'; d.setAttribute('data-open','0'); return; }
 var ext=String(file).split('.').pop().toLowerCase(), tag;
 if (/^(mp3|wav|ogg|oga|wma|mid|midi|m4a|aac)$/.test(ext)) tag="<audio controls autoplay src='"+file+"'></audio>";
 else if (/^(mp4|webm|ogv|m4v|mov|avi|wmv|mpg|mpeg)$/.test(ext)) tag="<video controls autoplay width='"+w+"' height='"+h+"' src='"+file+"'></video>";
 else tag="<embed src='"+file+"' width='"+w+"' height='"+h+"'>";
 d.innerHTML=tag;
 d.setAttribute('data-open','1');
}
